/*
 * Tests of cls_Reports.DisplayLog against a log file in an empty data folder. NewLogPath reads the
 * private path that the class uses, and each test either writes that file or leaves it out before
 * asking for a report over December. The expected text fixes the report's column layout, which
 * sessions fall within the range, and how unreadable lines are counted and shown.
 */
using System;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Threading;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Log.Tests
{
    public class ReportsTests
    {
        // Points LocalApplicationData at a new folder and returns the log path the class reads.
        private static string NewLogPath()
        {
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()));
            // The invariant culture lets the log's dates and numbers be read the same way on any
            // machine the tests run on.
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture;
            var field = typeof(cls_Reports).GetField("SavePath_LogPath", BindingFlags.NonPublic | BindingFlags.Instance);
            // The stored path uses backslashes; replacing them with the platform separator lets
            // the test write the file where the class looks for it on Linux or macOS too.
            return ((string)field.GetValue(new cls_Reports())).Replace('\\', Path.DirectorySeparatorChar);
        }

        [Fact]
        public void Report_sums_sessions_per_game_in_range_and_lists_bad_lines()
        {
            string path = NewLogPath();
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllText(path,
                "Date:2026-12-05 10:00:00, Version:1, GameName:Race, Hours:1, Minutes:50, Seconds:40\r\n" +
                "Date:2026-12-07 11:00:00, Version:1, GameName:Fly, Hours:2, Minutes:0, Seconds:5\r\n" +
                "Date:2026-12-08 12:00:00, Version:1, GameName:A Very Long Racing Game Name Here, Hours:0, Minutes:5, Seconds:0\r\n" +
                "Date:2026-12-31 22:00:00, Version:1, GameName:Race, Hours:0, Minutes:20, Seconds:30\r\n" +
                "Date:2026-11-30 10:00:00, Version:1, GameName:Fly, Hours:9, Minutes:9, Seconds:9\r\n" +
                "broken line\r\n");

            string report = new cls_Reports().DisplayLog(new DateTime(2026, 12, 1), new DateTime(2026, 12, 31));

            // Race has two sessions, 1:50:40 and 0:20:30, which add up to 2:11:10. The second one,
            // at 22:00 on 31 December, counts, so the stop date covers that whole day; the
            // November session (Hours:9) is left out.
            Assert.Contains("Race                        2         Hours:2  Minutes:11 Seconds:10\r\n", report);
            Assert.Contains("Fly                         1         Hours:2  Minutes:0  Seconds:5\r\n", report);
            // The long name is expected to push the count column one space to the right rather
            // than be cut short.
            Assert.Contains("A Very Long Racing Game Name Here 1         Hours:0  Minutes:5  Seconds:0\r\n", report);
            Assert.DoesNotContain("Hours:9", report);
            Assert.Contains("Log errors detected: 1\r\n", report);
            // The unreadable line is expected to be counted and then printed as it stands at the
            // end of the report.
            Assert.EndsWith("\nbroken line\r\n", report);
        }

        [Fact]
        public void Report_without_log_file_says_so()
        {
            NewLogPath();
            // With no log file, the whole report is expected to be this one message.
            Assert.Equal("No Log File Found.", new cls_Reports().DisplayLog(new DateTime(2026, 12, 1), new DateTime(2026, 12, 31)));
        }
    }
}
