/*
 * Checks the static log's entry order, line format, clearing, counting and exception entries, and
 * that the log page copies its text when built. The log is shared static state, so each test
 * starts by clearing it and parallel runs are off.
 */
using System;
using Xamarin.Forms;
using Xunit;

// cLog is static: its tests must not run at the same time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Logging.Tests
{
    public class cLogTests
    {
        /// <summary>
        /// xUnit builds a new instance for every test, so each test starts with an empty log.
        /// </summary>
        public cLogTests()
        {
            cLog.Clear();
        }

        [Fact]
        public void EntriesComeBackInOrderOneALine()
        {
            cLog.Add("first");
            cLog.AddAction("second");
            var Lines = cLog.EntireLog().Split('\n');
            // Each entry ends with a newline, so two entries split into three parts.
            Assert.Equal(3, Lines.Length);
            // One- or two-digit numbers around a colon, a space, then the text.
            Assert.Matches(@"^\d{1,2}:\d{1,2} first$", Lines[0]);
            Assert.Matches(@"^\d{1,2}:\d{1,2} second$", Lines[1]);
            Assert.Equal("", Lines[2]);
        }

        [Fact]
        public void ClearEmptiesTheLogAndCountFollows()
        {
            Assert.Equal(0, cLog.Count());
            Assert.Equal("", cLog.EntireLog());
            cLog.Add("one");
            cLog.AddAction("two");
            Assert.Equal(2, cLog.Count());
            cLog.Clear();
            Assert.Equal(0, cLog.Count());
            Assert.Equal("", cLog.EntireLog());
        }

        [Fact]
        public void ExceptionEntriesHoldMessageAndMethodName()
        {
            cLog.AddAction(new InvalidOperationException("disk full"));
            cLog.AddAction(new ArgumentException("bad tag"), "ReadTags");
            var Lines = cLog.EntireLog().Split('\n');
            Assert.Matches(@"^\d{1,2}:\d{1,2} disk full$", Lines[0]);
            // A given method name follows " in ".
            Assert.Matches(@"^\d{1,2}:\d{1,2} bad tag in ReadTags$", Lines[1]);
        }

        [Fact]
        public void LogViewerShowsTheLogAsItWasWhenBuilt()
        {
            Device.PlatformServices = new Stubs.XamarinFormsPlatform();
            cLog.Add("before");
            cLog.AddAction(new Exception("failed"), "Play");
            var Expected = cLog.EntireLog();
            var Viewer = new LogViewer();
            // The label keeps the text read at construction, so this entry must not show.
            cLog.Add("after");
            var VwLog = (Label)((ScrollView)Viewer.Content).Content;
            Assert.Equal(Expected, VwLog.Text);
            Assert.DoesNotContain("after", VwLog.Text);
        }
    }
}
