/*
 * Holds the results of a monitor run: each TestResult records one test's name, outcome, error
 * text, run time and details, MonitorResult groups them in an array, and TestFailException carries
 * a failed TestResult and puts its name and error message into the exception message.
 */
using System;
using System.Runtime.Serialization;

// Eltelix.ServiceStatus.Contracts: the monitor result types StatusController uses (written from its calls).
namespace Eltelix.ServiceStatus.Contracts
{
    /// <summary>
    /// Success is the first member and so 0, the default, so a TestResult whose Status is never set
    /// reports Success.
    /// </summary>
    public enum TestStatus
    {
        Success,
        Warning,
        Failed
    }

    public class TestResult
    {
        public string Name { get; set; }
        public TestStatus Status { get; set; }
        public string ErrorMessage { get; set; }
        public TimeSpan ExecutionTime { get; set; }
        public string Details { get; set; }
    }

    public class MonitorResult
    {
        public TestResult[] TestResults { get; set; }
    }

    [Serializable]
    public class TestFailException : Exception
    {
        public TestResult TestResult { get; private set; }

        /// <summary>
        /// The message is built from result.Name and result.ErrorMessage before the body runs, so a
        /// null result throws NullReferenceException from the base call.
        /// </summary>
        public TestFailException(TestResult result)
            : base(string.Format("Test {0} failed: {1}", result.Name, result.ErrorMessage))
        {
            TestResult = result;
        }

        protected TestFailException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }
}
