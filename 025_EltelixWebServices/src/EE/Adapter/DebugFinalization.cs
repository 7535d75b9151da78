/*
 * Helps trace objects that reach finalization instead of being disposed. FinalizationDebugger
 * holds the watched object and, when it is built, creates an InvokedFinalizerException that
 * records the creation time, managed thread and stack. Calling Dispose suppresses the debugger's
 * finalizer.
 */
using System;
using System.Diagnostics;
using System.Runtime.Serialization;
using System.Threading;

namespace Eltelix.WebServices.EE.Adapter
{
    sealed class FinalizationDebugger : IDisposable
    {
        Exception _exc;
        object _obj;

        public FinalizationDebugger(object obj)
        {
            _exc = new InvokedFinalizerException();
            _obj = obj;
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

        ~FinalizationDebugger()
        {
        }

        public void Fail()
        {
        }
    }

    [Serializable]
    class InvokedFinalizerException : Exception
    {
        public readonly DateTime InstantiationTime = DateTime.UtcNow;
        public readonly int InstantiationThreadId = Thread.CurrentThread.ManagedThreadId;
        /// <summary>
        /// Captured with file and line information where symbols allow. This lets ToString show
        /// where the watched object was created, not where it was finalized.
        /// </summary>
        public readonly StackTrace InstantiationStackTrace = new StackTrace(true);

        public InvokedFinalizerException()
            : base("A finalizer was invoked.")
        {
        }

        public InvokedFinalizerException(string message)
            : base(message)
        {
        }

        public InvokedFinalizerException(string message, Exception inner)
            : base(message, inner)
        {
        }

        protected InvokedFinalizerException(
            SerializationInfo info,
            StreamingContext context)
            : base(info, context)
        {
        }

        /// <summary>
        /// Overridden to print only the creation time, thread and stack, leaving out the exception
        /// message.
        /// </summary>
        public override string ToString()
        {
            return
                "Time: " + InstantiationTime + Environment.NewLine +
                "Thread: " + InstantiationThreadId + Environment.NewLine +
                "Stack: " + InstantiationStackTrace;
        }
    }
}
