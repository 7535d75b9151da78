/*
 * Struct that pairs a Guid with a 22-character URL-friendly Base64 text form. Both constructors
 * and both setters fill the two fields together, so _guid and _value stay in step. Equality and
 * hashing use only the Guid. Implicit conversions let an SGuid stand in for a string or a Guid and
 * be built from either. Decoding text that is null, not valid Base64, or not exactly 16 bytes
 * throws.
 */
using System;

namespace Eltelix.WebServices.CommonComponents
{
    public struct SGuid
    {
        // -------------------- Private Fields -------------------- //
        private Guid _guid;
        private string _value;
        // --------------------- Constructors --------------------- //
        public SGuid(string value)
        {
            _value = value;
            // This decodes in the constructor, so bad text throws here instead of leaving an
            // inconsistent struct.
            _guid = Decode(value);
        }
        public SGuid(Guid guid)
        {
            _value = Encode(guid);
            _guid = guid;
        }
 
        // --------------------- Properties ----------------------- //

        public Guid Guid
        {
            get { return _guid; }
            set
            {
                // This skips re-encoding when the Guid is unchanged.
                if (value != _guid)
                {
                    _value = Encode(value);
                    _guid = value;
                }
            }
        }

        public string Value
        {
            get { return _value; }
            set
            {
                // Decode runs before _value is assigned, so a failing decode leaves both fields as
                // they were.
                if (value != _value)
                {
                    _guid = Decode(value);
                    _value = value;
                }
            }
        }

        // ----------------------- Methods ------------------------ //
 
        public override string ToString()
        {
            // This returns null for a default-constructed struct, since no constructor set _value.
            return _value;
        }

        public override bool Equals(object obj)
        {
            if (obj is SGuid)
                return _guid.Equals(((SGuid)obj)._guid);
            if (obj is Guid)
                return _guid.Equals((Guid)obj);
            if (obj is string)
                return !String.IsNullOrEmpty(obj.ToString()) && _guid.Equals(((SGuid)(string)obj)._guid);

            return false;
        }

        public override int GetHashCode()
        {
            return _guid.GetHashCode();
        }
        // -------------------- Static Readonly ------------------- //
        public static readonly SGuid Empty = new SGuid(System.Guid.Empty);

        // -------------------- Static Methods -------------------- //

        public static SGuid NewGuid()
        {
            return new SGuid(Guid.NewGuid());
        }

        /// <summary>
        /// Encode a string value that represents a Guid
        /// </summary>
        /// <param name="value"></param>
        public static string Encode(string value)
        {
            return Encode(new Guid(value));
        }

        /// <summary>
        /// Encodes Guid byte data to a Base64 string
        /// </summary>
        /// <param name="guid"></param>
        public static string Encode(Guid guid)
        {
            // Sixteen bytes make 24 Base64 characters, and the last two are always "==" padding,
            // so cutting to 22 loses no data. "/" and "+" are swapped for "_" and "-" to keep the
            // text safe in URLs.
            return Convert.ToBase64String(guid.ToByteArray())
                   .Replace("/", "_")
                   .Replace("+", "-").Substring(0, 22);
        }

        /// <summary>
        /// Decodes a string value that represents a Guid
        /// </summary>
        /// <param name="value"></param>
        public static Guid Decode(string value)
        {
            // Decoding reverses Encode's character swaps and restores the "==" padding that Encode
            // trims.
            value = value.Replace("_", "/").Replace("-", "+");
            byte[] buffer = Convert.FromBase64String(value + "==");
            return new Guid(buffer);
        }

        // ------------------------- Operators ----------------------- //
 
        public static bool operator ==(SGuid x, SGuid y)
        {
            if ((object)x == null)
                return (object)y == null;
            return (x._guid == y._guid);
        }
 
        public static bool operator!= (SGuid x, SGuid y)
        {
            return !(x == y);
        }
 
        // ------------------- Type Converters ------------------------ //

        public static implicit operator string (SGuid sGuid)
        {
            return sGuid._value;
        }
        public static implicit operator Guid(SGuid sGuid)
        {
            return sGuid._guid;
        }

        /// <summary>
        /// This can throw for text that is not a valid encoding, because it runs Decode.
        /// </summary>
        public static implicit operator SGuid(string shortGuid)
        {
            return new SGuid(shortGuid);
        }

        public static implicit operator SGuid(Guid guid)
        {
            return new SGuid(guid);
        }
    }
}
