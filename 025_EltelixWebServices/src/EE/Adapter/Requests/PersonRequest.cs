/*
 * Builds person data objects, either the people returned for one record ID or Student and Faculty
 * objects for an academic year, session and term. Each method reads the credential-driven filters
 * first, then opens an EEContext role connection in a using block and makes a single ExecuteSP
 * call that returns several result sets. It walks the main person rows and, for each one, picks
 * the matching contact, address and relation rows out of the other result sets by record ID.
 * Related people get their own contacts and addresses and are wrapped in Relation objects attached
 * to the person. Sub-lists are created only when a first matching row exists, so missing data
 * stays null rather than empty.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Eltelix.WebServices.EE.DTO;
using Eltelix.WebServices.EE.SPWrap.WebServPerson;
using WebServClasses = Eltelix.WebServices.EE.SPWrap.WebServClasses;
using Bio = Eltelix.WebServices.EE.DTO.Bio;

namespace Eltelix.WebServices.EE.Adapter.Requests
{
    /// <summary>
    /// EEContext and _credentials come from RequestBase; both methods below return an empty result
    /// instead of throwing when EEContext is null, so a missing context looks the same to callers
    /// as a query with no rows.
    /// </summary>
    internal sealed class PersonRequest : RequestBase
    {
        /// <summary>
        /// Only forwards the credentials to RequestBase; the filter helpers below read them back
        /// through _credentials on every call.
        /// </summary>
        public PersonRequest(ContextCredentials credentials)
            : base(credentials) { }
        
        #region Methods

        #region STUDENTS
        /// <summary>
        /// Returns an empty list, never null, when EEContext is null or ExecuteSP returns no person
        /// rows; otherwise one Person per row of ResultSet, in the order the rows arrive.
        /// </summary>
        internal IList<Person> GetPerson(int ea7RecordID)
        {
            // Created before the context check so the early-out path still returns an empty list.
            var returnValue = new List<Person>();
            if (this.EEContext != null)
            {
                // Filters are read once per call, before the connection opens, and reused for
                // every row; includeBio alone decides whether Bio objects are built, for main and
                // related people alike.
                bool includeBio = RequestFilterHelper.GetIncludeBio(this._credentials);
                // The address, contact and relation filters are passed unchanged to ExecuteSP;
                // this method does no filtering of its own beyond matching rows by record ID.
                string addressFilter = RequestFilterHelper.GetAddressTypeFilter(_credentials); //"255|255|255|255|255",
                string contactFilterBytes = RequestFilterHelper.GetContactFilter(_credentials);
                string relationFilterBytes = RequestFilterHelper.GetRelationFilter(_credentials);
                //we request the records that were changed since the day in question
                DateTime addressDate = RequestFilterHelper.GetAddressDateFilter(_credentials);
                // Every result set is read inside this block, so all mapping finishes before the
                // connection is disposed.
                using (var conn = new EEContext.EEWebServiceRoleConn(EEContext))
                {
                    var errorCodeOrRecordCount = 0;
                    // One call returns the six result sets read here: ResultSet holds the people,
                    // ResultSet1 and ResultSet4 their contacts and addresses, ResultSet2 their
                    // relations, and ResultSet3 and ResultSet5 the contacts and addresses of the
                    // related people.
                    SPResultCollection records = WrapperRoutines.ExecuteSP(conn.Conn, ea7RecordID, relationFilterBytes, contactFilterBytes, addressDate, addressFilter, ref errorCodeOrRecordCount);
                    // Each main row yields exactly one Person; child collections are filled by
                    // scanning the other result sets for rows with the same EA7RecordID.
                    foreach (ResultRow person in records.ResultSet)
                    {
                        var newPerson = new Person
                        {
                            EA7RecordID = person.EA7RecordID,
                            NameForDisplay = person.NameForDisplay,
                            DateChanged = person.DateChanged,
                        };
                        
                        // Without includeBio, Bio stays null on the person; the same flag governs
                        // related people further down.
                        if (includeBio)
                        {
                            // Most text fields go through ReturnNullForBlankString and Deceased
                            // through ReturnBoolOnlyIfTrue, while BirthDate, LastName and
                            // RecordType are copied unchanged.
                            newPerson.Bio = new Bio
                            {
                                BirthDate = person.Birthdate,
                                Deceased = ReturnBoolOnlyIfTrue(person.Deceased),
                                FirstName = ReturnNullForBlankString(person.FirstName),
                                ImportID = ReturnNullForBlankString(person.ImportID),
                                LastName = person.LastName,
                                MiddleName = ReturnNullForBlankString(person.MiddleName),
                                Nickname = ReturnNullForBlankString(person.Nickname),
                                OnlineUserID = ReturnNullForBlankString(person.OnlineUserID),
                                RecordType = person.RecordType,
                                Suffix = ReturnNullForBlankString(person.Suffix),
                                Title = ReturnNullForBlankString(person.Title),
                                UserDefinedID = ReturnNullForBlankString(person.UserDefinedID),
                            };
                        }

                        // The Where scans all of ResultSet1 again for every person, so the work
                        // grows with people times contact rows; rows whose EA7RecordID matches no
                        // person are never read.
                        foreach (ResultRow1 contact in records.ResultSet1.Where(r => r.EA7RecordID == newPerson.EA7RecordID))
                        {
                            //phone
                            var contactinfo = new ContactInfo
                            {
                                ID = contact.PhoneID,
                                TypeID = contact.ContactTypeID,
                                TypeValue = contact.ContactType,
                                Value = contact.ContactNumber               
                            };
                            // The list is created on the first match only, so a person with no
                            // contact rows keeps ContactInfos null instead of an empty list, and
                            // consumers must check for null.
                            if (newPerson.ContactInfos == null)
                            {
                                newPerson.ContactInfos = new List<ContactInfo>();
                            }
                            newPerson.ContactInfos.Add(contactinfo);
                        }

                        // Primary is true for any nonzero PrimaryAddress, so 0 gives false while 1
                        // or -1 give true; each address gets its own new TableEntry holding the
                        // country name and short name.
                        foreach (ResultRow4 address in records.ResultSet4.Where(r => r.EA7RecordID == newPerson.EA7RecordID))
                        {
                            //address
                            var ad = new Address
                            {
                                AddressID = address.AddressID,
                                AddressBlock = ReturnNullForBlankString(address.AddressBlock),
                                AddressTypeID = address.AddressTypeID,
                                AddressTypeValue = ReturnNullForBlankString(address.AddressTypeValue),
                                City = ReturnNullForBlankString(address.City),
                                DateChanged = address.DateChanged,
                                Postcode = ReturnNullForBlankString(address.Postcode),
                                Primary = !(address.PrimaryAddress == 0),
                                State = ReturnNullForBlankString(address.State),
                                Country = new TableEntry
                                    {
                                        Name = address.CountryName,
                                        ShortName = address.CountryShortName
                                    }
                            };
                            // Same lazy creation as for contacts: Addresses stays null when
                            // ResultSet4 has no row for this person.
                            if (newPerson.Addresses == null)
                            {
                                newPerson.Addresses = new List<Address>();
                            }
                            newPerson.Addresses.Add(ad);
                        }

                        // Relation rows are matched on Primary_EA7RecordID, the main person, while
                        // the related person's own ID comes from Relation_EA7RecordID; someone
                        // related to several main people is built again, as a separate object, for
                        // each of them.
                        foreach (ResultRow2 rel in records.ResultSet2.Where(r => r.Primary_EA7RecordID == newPerson.EA7RecordID))
                        {
                            //new object to hold participant data
                            var newRelationPerson = new Person
                            {
                                EA7RecordID = rel.Relation_EA7RecordID,
                                NameForDisplay = rel.NameForDisplay,
                                DateChanged = rel.DateChanged
                            };
                            // Related people get a Bio under the same includeBio rule and the same
                            // blank-to-null mapping as the main person.
                            if (includeBio)
                            {
                                newRelationPerson.Bio = new Bio
                                {
                                    BirthDate = rel.Birthdate,
                                    Deceased = ReturnBoolOnlyIfTrue(rel.Deceased),
                                    FirstName = ReturnNullForBlankString(rel.FirstName),
                                    ImportID = ReturnNullForBlankString(rel.ImportID),
                                    LastName = rel.LastName,
                                    MiddleName = ReturnNullForBlankString(rel.MiddleName),
                                    Nickname = ReturnNullForBlankString(rel.Nickname),
                                    OnlineUserID = ReturnNullForBlankString(rel.OnlineUserID),
                                    RecordType = rel.RecordType,
                                    Suffix = ReturnNullForBlankString(rel.Suffix),
                                    Title = ReturnNullForBlankString(rel.Title),
                                    UserDefinedID = ReturnNullForBlankString(rel.UserDefinedID),
                                };
                            }
                            
                            #region contactinfos
                            // Uses EA7RecordID.Value, so the related person's nullable ID must be
                            // set whenever ResultSet3 has rows; matching on that ID gives the
                            // related person's own contacts, not the main person's.
                            foreach (ResultRow3 contact in records.ResultSet3.Where(r => r.EA7RecordID == newRelationPerson.EA7RecordID.Value))
                            {
                                //phone
                                var cinfo = new ContactInfo
                                {
                                    ID = contact.PhoneID,
                                    TypeID = contact.ContactTypeID,
                                    TypeValue = contact.ContactType,
                                    Value = contact.ContactNumber
                                };

                                // ContactInfos on the related person also stays null when no
                                // ResultSet3 row matches.
                                if (newRelationPerson.ContactInfos == null)
                                {
                                    newRelationPerson.ContactInfos = new List<ContactInfo>();
                                }
                                newRelationPerson.ContactInfos.Add(cinfo);
                            }
                            #endregion
                           #region addresses
                            // ResultSet5 holds the related people's addresses, keyed and mapped
                            // the same way as ResultSet4, including the nonzero rule for Primary.
                            foreach (ResultRow5 address in records.ResultSet5.Where(r => r.EA7RecordID == newRelationPerson.EA7RecordID.Value))
                            {
                                //address
                                var nad = new Address
                                {
                                    AddressID = address.AddressID,
                                    AddressBlock = ReturnNullForBlankString(address.AddressBlock),
                                    AddressTypeID = address.AddressTypeID,
                                    AddressTypeValue = ReturnNullForBlankString(address.AddressTypeValue),
                                    City = ReturnNullForBlankString(address.City),
                                    DateChanged = address.DateChanged,
                                    Postcode = ReturnNullForBlankString(address.Postcode),
                                    Primary = !(address.PrimaryAddress == 0),
                                    State = ReturnNullForBlankString(address.State),
                                    Country = new TableEntry
                                    {
                                        Name = address.CountryName,
                                        ShortName = address.CountryShortName
                                    }
                                };
                                // Addresses on the related person stays null when ResultSet5 has
                                // nothing for that ID.
                                if (newRelationPerson.Addresses == null)
                                {
                                    newRelationPerson.Addresses = new List<Address>();
                                }
                                newRelationPerson.Addresses.Add(nad);
                            }
                             #endregion

                            // Link data comes from the same relation row: EmergencyContact and
                            // AllowNetClassroomView are true for any nonzero value, and Person
                            // points at the related person built just above, with its contacts and
                            // addresses already attached.
                            var nr = new Relation
                            {
                                ID = rel.EA7RelationshipID,
                                RelationshipCodeID = rel.RelationshipCodeID,
                                RelationshipCode = ReturnNullForBlankString(rel.RelationshipCode),
                                ReciprocalCodeID = rel.ReciprocalCodeID,
                                ReciprocalCode = ReturnNullForBlankString(rel.ReciprocalCode),
                                EmergencyContact = !(rel.EmergencyContact == 0),
                                AllowNetClassroomView = !(rel.AllowNetClassroomView == 0),
                                Person = newRelationPerson
                            };
                            // Relations stays null for a person with no matching ResultSet2 rows.
                            if (newPerson.Relations == null)
                            {
                                newPerson.Relations = new List<Relation>();
                            }
                            newPerson.Relations.Add(nr);
                        }
                        // The person is added only after its contacts, addresses and relations are
                        // all attached.
                        returnValue.Add(newPerson);
                    }
                }
            }
            return returnValue;
        }
        #endregion

        #region STUDENTS with CLASSES
        /// <summary>
        /// Returns a list that always holds exactly one PeopleByType, even when EEContext is null
        /// or no rows come back; students and faculty for the given year, session and term go into
        /// its Students and Faculty lists.
        /// </summary>
        internal IList<PeopleByType> GetPeople(int ea7AcademicYearID, int ea7SessionID, int ea7TermID)
        {
            // Seeding the single element up front lets the loop write to returnValue[0] without
            // checking the list length.
            var returnValue = new List<PeopleByType> { new PeopleByType() };
            if (this.EEContext != null)
            {
                bool includeBio = RequestFilterHelper.GetIncludeBio(_credentials);
                string addressFilter = RequestFilterHelper.GetAddressTypeFilter(_credentials); //"255|255|255|255|255",
                string contactFilterBytes = RequestFilterHelper.GetContactFilter(_credentials);
                string relationFilterBytes = RequestFilterHelper.GetRelationFilter(_credentials);
                // recordChanged is read only here and passed to ExecuteSP together with the other
                // filters.
                DateTime recordChanged = RequestFilterHelper.GetRecordChangedFilter(_credentials);
                //we request the records that were changed since the day in question
                DateTime addressDate = RequestFilterHelper.GetAddressDateFilter(_credentials);

                // All result sets are consumed inside this block, before the connection is
                // disposed.
                using (var conn = new EEContext.EEWebServiceRoleConn(EEContext))
                {
                    int errorCodeOrRecordCount = 0;
                    // ResultSet3 holds the people, ResultSet4 and ResultSet7 their contacts and
                    // addresses, ResultSet5 their relations, and ResultSet6 and ResultSet8 the
                    // related people's contacts and addresses.
                    WebServClasses.SPResultCollection records = WebServClasses.WrapperRoutines.ExecuteSP(conn.Conn, ea7AcademicYearID, ea7SessionID, ea7TermID, recordChanged, 1, relationFilterBytes, contactFilterBytes, 0, 0, addressDate, addressFilter, ref errorCodeOrRecordCount);
                    // Each row becomes either a Faculty or a Student, never both, and is placed in
                    // the matching list of returnValue[0].
                    foreach (var person in records.ResultSet3)
                    {
                        Person newPerson;
                        // stPerson is set only in the student branch and stays null for faculty;
                        // it is used again at the end of this iteration to set GradeLevel.
                        Student stPerson = null;
                        //people can also be staff, gibbon server returns an extra flag to let us know if the person is staff.
                        if ((person.RecordType & 8) == 8)
                        {
                            // Bit 8 of RecordType picks the type: RecordType 9 (binary 1001) has
                            // the bit and becomes Faculty, while RecordType 1 does not and becomes
                            // Student.
                            newPerson = new Faculty();
                        }
                        else
                        {
                            stPerson = new Student();
                            newPerson = stPerson;
                        }
                        // Shared fields are set through the Person-typed variable, so Faculty and
                        // Student use one mapping path for bio, contacts, addresses and relations.
                        newPerson.EA7RecordID = person.EA7RecordID;
                        newPerson.NameForDisplay = person.NameForDisplay;
                        newPerson.DateChanged = person.DateChanged;
                        // With includeBio off, Bio stays null for both main and related people.
                        if (includeBio)
                        {
                            newPerson.Bio = new Bio
                            {
                                BirthDate = person.Birthdate,
                                Deceased = ReturnBoolOnlyIfTrue(person.Deceased),
                                FirstName = ReturnNullForBlankString(person.FirstName),
                                ImportID = ReturnNullForBlankString(person.ImportID),
                                LastName = person.LastName,
                                MiddleName = ReturnNullForBlankString(person.MiddleName),
                                Nickname = ReturnNullForBlankString(person.Nickname),
                                OnlineUserID = ReturnNullForBlankString(person.OnlineUserID),
                                RecordType = person.RecordType,
                                Suffix = ReturnNullForBlankString(person.Suffix),
                                Title = ReturnNullForBlankString(person.Title),
                                UserDefinedID = ReturnNullForBlankString(person.UserDefinedID),
                            };
                        }

                        // Contacts come from ResultSet4 here; the list is created on the first
                        // match, so it stays null when there are none.
                        foreach (var member in records.ResultSet4.Where(r => r.EA7RecordID == newPerson.EA7RecordID))
                        {
                            //phone
                            var cinfo = new ContactInfo
                            {
                                ID = member.PhoneID,
                                TypeID = member.ContactTypeID,
                                TypeValue = member.ContactType,
                                Value = member.ContactNumber
                            };
                            if (newPerson.ContactInfos == null)
                            {
                                newPerson.ContactInfos = new List<ContactInfo>();
                            }
                            newPerson.ContactInfos.Add(cinfo);
                        }

                        // Addresses come from ResultSet7; Primary is true for any nonzero
                        // PrimaryAddress, so 0 gives false.
                        foreach (var member in records.ResultSet7.Where(r => r.EA7RecordID == newPerson.EA7RecordID))
                        {
                            //address
                            var na = new Address
                            {
                                AddressID = member.AddressID,
                                AddressBlock = ReturnNullForBlankString(member.AddressBlock),
                                AddressTypeID = member.AddressTypeID,
                                AddressTypeValue = ReturnNullForBlankString(member.AddressTypeValue),
                                City = ReturnNullForBlankString(member.City),
                                DateChanged = member.DateChanged,
                                Postcode = ReturnNullForBlankString(member.Postcode),
                                Primary = !(member.PrimaryAddress == 0),
                                State = ReturnNullForBlankString(member.State),
                                Country = new TableEntry
                                {
                                    Name = member.CountryName,
                                    ShortName = member.CountryShortName
                                }
                            };
                            if (newPerson.Addresses == null)
                            {
                                newPerson.Addresses = new List<Address>();
                            }
                            newPerson.Addresses.Add(na);
                        }

                        // Related people are always plain Person objects, whatever their own
                        // RecordType, and are matched on Primary_EA7RecordID against the current
                        // person.
                        foreach (var member in records.ResultSet5.Where(r => r.Primary_EA7RecordID == newPerson.EA7RecordID))
                        {
                            //new object to hold participant data
                            var rp = new Person
                            {
                                EA7RecordID = member.Relation_EA7RecordID,
                                NameForDisplay = member.NameForDisplay,
                                DateChanged = member.DateChanged
                            };
                            if (includeBio)
                            {
                                rp.Bio = new Bio
                                {
                                    BirthDate = member.Birthdate,
                                    Deceased = ReturnBoolOnlyIfTrue(member.Deceased),
                                    FirstName = ReturnNullForBlankString(member.FirstName),
                                    ImportID = ReturnNullForBlankString(member.ImportID),
                                    LastName = member.LastName,
                                    MiddleName = ReturnNullForBlankString(member.MiddleName),
                                    Nickname = ReturnNullForBlankString(member.Nickname),
                                    OnlineUserID = ReturnNullForBlankString(member.OnlineUserID),
                                    RecordType = member.RecordType,
                                    Suffix = ReturnNullForBlankString(member.Suffix),
                                    Title = ReturnNullForBlankString(member.Title),
                                    UserDefinedID = ReturnNullForBlankString(member.UserDefinedID),
                                };
                            }

                            #region contactinfos
                            // EA7RecordID.Value requires the related person's ID to be set
                            // whenever ResultSet6 has rows to test.
                            foreach (var mm in records.ResultSet6.Where(r => r.EA7RecordID == rp.EA7RecordID.Value))
                            {
                                //phone
                                var cinfo = new ContactInfo
                                {
                                    ID = mm.PhoneID,
                                    TypeID = mm.ContactTypeID,
                                    TypeValue = mm.ContactType,
                                    Value = mm.ContactNumber
                                };
                                if (rp.ContactInfos == null)
                                {
                                    rp.ContactInfos = new List<ContactInfo>();
                                }
                                rp.ContactInfos.Add(cinfo);
                            }
                            #endregion
                            #region addresses
                            // The related person's addresses come from ResultSet8 and follow the
                            // same null-until-first-match rule.
                            foreach (var mm in records.ResultSet8.Where(r => r.EA7RecordID == rp.EA7RecordID.Value))
                            {
                                //address
                                var ad = new Address
                                {
                                    AddressID = mm.AddressID,
                                    AddressBlock = ReturnNullForBlankString(mm.AddressBlock),
                                    AddressTypeID = mm.AddressTypeID,
                                    AddressTypeValue = ReturnNullForBlankString(mm.AddressTypeValue),
                                    City = ReturnNullForBlankString(mm.City),
                                    DateChanged = mm.DateChanged,
                                    Postcode = ReturnNullForBlankString(mm.Postcode),
                                    Primary = !(mm.PrimaryAddress == 0),
                                    State = ReturnNullForBlankString(mm.State),
                                    Country = new TableEntry
                                    {
                                        Name = mm.CountryName,
                                        ShortName = mm.CountryShortName
                                    }
                                };
                                if (rp.Addresses == null)
                                {
                                    rp.Addresses = new List<Address>();
                                }
                                rp.Addresses.Add(ad);
                            }
                            #endregion
                            // EmergencyContact and AllowNetClassroomView are true for any nonzero
                            // value; Person holds the related person built just above.
                            var nr = new Relation
                            {
                                ID = member.EA7RelationshipID,
                                RelationshipCodeID = member.RelationshipCodeID,
                                RelationshipCode = ReturnNullForBlankString(member.RelationshipCode),
                                ReciprocalCodeID = member.ReciprocalCodeID,
                                ReciprocalCode = ReturnNullForBlankString(member.ReciprocalCode),
                                EmergencyContact = !(member.EmergencyContact == 0),
                                AllowNetClassroomView = !(member.AllowNetClassroomView == 0),
                                Person = rp
                            };
                            if (newPerson.Relations == null)
                            {
                                newPerson.Relations = new List<Relation>();
                            }
                            newPerson.Relations.Add(nr);
                        }

                        // This test must match the one that chose the type above; if they
                        // differed, the cast to Faculty would fail or stPerson would be null when
                        // GradeLevel is set.
                        if ((person.RecordType & 8) == 8)
                        {
                            //we have a faculty member
                            if (returnValue[0].Faculty == null)
                            {
                                returnValue[0].Faculty = new List<Faculty>();
                            }
                            // The cast holds because newPerson was created as Faculty under the
                            // same bit test.
                            returnValue[0].Faculty.Add((Faculty)newPerson);
                        }
                        else
                        {
                            //we have a student
                            if (returnValue[0].Students == null)
                            {
                                returnValue[0].Students =new List<Student>();
                            }
                            // GradeLevel is set only for students, after contacts, addresses and
                            // relations are attached; Faculty objects get no grade level.
                            stPerson.GradeLevel = ReturnNullForBlankString(person.GradeLevel);
                            returnValue[0].Students.Add(stPerson);
                        }
                    }
                }
            }
            // Always a one-element list, so callers can read index 0 without checking the count.
            return returnValue;
        }
        #endregion
        #endregion Methods
    }
}
