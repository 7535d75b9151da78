/*
 * Runs the service executable in console mode as a child process and waits for its start line. It
 * then sends an empty line on standard input and expects a "Stopped." line and an exit code of 0
 * within thirty seconds.
 */
using Xunit;

namespace Eltelix.WebServices.WinService.Tests
{
    public class ConsoleStartTests
    {
        [Fact]
        public void ConsoleStart_PrintsStartLine_AndStopsOnEnter()
        {
            using (var process = WinServiceProcess.StartConsole(WinServiceProcess.ServiceFolder))
            {
                try
                {
                    var started = WinServiceProcess.ReadLineStartingWith(process, "Started ");
                    Assert.Matches(@"^Started \d+ feature\(s\)\. Press Enter to stop\.$", started);

                    process.StandardInput.WriteLine();
                    Assert.Equal("Stopped.", WinServiceProcess.ReadLineStartingWith(process, "Stopped"));
                    Assert.True(process.WaitForExit(30000));
                    Assert.Equal(0, process.ExitCode);
                }
                finally
                {
                    // If an assertion fails before the child has exited, this kills it so it does
                    // not outlive the test.
                    if (!process.HasExited) process.Kill();
                }
            }
        }
    }
}
