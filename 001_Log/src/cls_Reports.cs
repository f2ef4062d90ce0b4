/*
 * Builds a plain-text usage report from a comma-separated log file kept under the user's local
 * application data folder. The constructor fixes the file path. DisplayLog reads the whole file,
 * keeps the entries whose date falls between the two given dates and whose game and time fields
 * pass checks, and collects other non-blank lines as bad entries. A second pass totals sessions
 * and time for each distinct game name, carries seconds into minutes and minutes into hours, and
 * writes one aligned row per game. The report ends with a count and list of the rejected lines, or
 * is a single message when the file is absent.
 */
using System;
using System.Linq;
using System.IO;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Security.AccessControl;
using System.Security.Principal;
using Microsoft.Win32;

namespace Log
{
    public class cls_Reports
    {
        /// <summary>
        /// Full path of the log file, set once in the constructor and read by DisplayLog.
        /// </summary>
        String SavePath_LogPath;
        public cls_Reports()
        {
            this.SavePath_LogPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\\SimTools\\GameEngine\\Config\\Log.cfg";
        }

        /// <summary>
        /// Returns the whole report as one string with "\r\n" line breaks; entries are kept when
        /// the date part of their date field is at or after startdate and at or before stopdate.
        /// </summary>
        public string DisplayLog(DateTime startdate, DateTime stopdate)
        {
            String ret = "";

            // When the file is missing, none of the header is built and only the message at the
            // end is returned.
            if (File.Exists(SavePath_LogPath))
            {
                ret += "---------------------------------------------------------------------" + "\r\n";
                ret += "--  SimTools Log Report                                            --" + "\r\n";
                // Pads the closing "--" by the date text's length so the marker lands in a fixed
                // column; a 19-character date gives a width of 34.
                ret += "--  Start Date: " + startdate.ToString() + "--".PadLeft(53 - startdate.ToString().Length) + "\r\n";
                // The shown end is the last second of the stop day, 24 hours minus one second
                // after stopdate, while the filter below compares dates only.
                ret += "--  End Date: " + stopdate.AddHours(24).AddSeconds(-1).ToString() + "--".PadLeft(55 - stopdate.ToString().Length) + "\r\n";
                ret += "---------------------------------------------------------------------" + "\r\n";
                ret += "\r\n";
                ret += "GameName                 Sessions     TimeTotals" + "\r\n";
                ret += "---------------------------------------------------------------------" + "\r\n";

                var reader = new StreamReader(SavePath_LogPath);
                var logText = reader.ReadToEnd();
                System.Collections.ArrayList datas = new System.Collections.ArrayList();
                System.Collections.ArrayList games = new System.Collections.ArrayList();
                System.Collections.ArrayList erros = new System.Collections.ArrayList();
                int erroCount = 0;
                // Splitting on '\r' alone leaves the '\n' of each "\r\n" at the start of the next
                // piece, so every line after the first begins with '\n'.
                String[] lines = logText.Split('\r');
                reader.Close();
                if (lines.Count() > 0)
                {
                    //Procura os jogos que foram registados
                    for (int x = 0; x <= lines.Count() - 1; x++)
                    {
                        var line = lines[x].Replace("\r\n", "");
                        String[] row = line.Split(',');
                        // An entry must have exactly six comma-separated fields; field 1 is never
                        // read.
                        if (row.Count() == 6)
                        {
                            try
                            {
                                // A date that cannot be converted throws here and lands in the
                                // catch, so it counts as a bad entry; a valid entry outside the
                                // range is skipped without being counted.
                                if (DateTime.Compare(Conversions.ToDate(row[0].Replace("Date:", "")).Date, startdate) >= 0 && DateTime.Compare(Conversions.ToDate(row[0].Replace("Date:", "")).Date, stopdate) <= 0)
                                {
                                    // Each failed check throws a bare exception only to reach the
                                    // catch below, which counts and records the line.
                                    if (!row[2].Contains(" GameName:"))
                                    {
                                        throw new Exception();
                                    }
                                    if (row[2].Split(':')[1] == "")
                                    {
                                        throw new Exception();
                                    }
                                    if (!row[3].Contains(" Hours:"))
                                    {
                                        throw new Exception();
                                    }
                                    if (!Information.IsNumeric(row[3].Split(':')[1]))
                                    {
                                        throw new Exception();
                                    }
                                    if (!row[4].Contains(" Minutes:"))
                                    {
                                        throw new Exception();
                                    }
                                    if (!Information.IsNumeric(row[4].Split(':')[1]))
                                    {
                                        throw new Exception();
                                    }
                                    if (!row[5].Contains(" Seconds:"))
                                    {
                                        throw new Exception();
                                    }
                                    if (!Information.IsNumeric(row[5].Split(':')[1]))
                                    {
                                        throw new Exception();
                                    }
                                    // The raw line is stored, and the totals pass splits it again
                                    // instead of keeping the parsed fields.
                                    datas.Add(lines[x]);
                                    var GameName = row[2].Replace(" GameName:", "");
                                    // Game names are kept once each, in first-seen order, compared
                                    // case-sensitively; this order is the row order of the report.
                                    if (!games.ToArray().Any(y => y.ToString() == GameName))
                                    {
                                        games.Add(GameName);
                                    }
                                }
                            }
                            catch(Exception ex)
                            {
                                erroCount++;
                                erros.Add(lines[x]);
                            }
                        }
                        else if (lines[x].Replace("\n", "") != "")
                        {
                            // Only lines that are empty once '\n' is removed, such as a trailing
                            // blank line, escape being counted here.
                            erroCount++;
                            erros.Add(lines[x]);
                        }
                    }
                    //Procura o record dos jogos
                    if (games.Count > 0)
                    {
                        // For each game, every kept entry is scanned again, so the work grows with
                        // games times entries.
                        for (int j = 0; j <= games.Count - 1; j++)
                        {
                            double hours = 0;
                            double minutes = 0;
                            double seconds = 0;
                            double open = 0;
                            for (int k = 0; k <= datas.Count - 1; k++)
                            {
                                try
                                {
                                    var fields = datas[k].ToString().Split(',');
                                    // An entry with a different name is skipped; a matching one
                                    // adds one session and its three time values.
                                    if (fields[2].Replace(" GameName:", "") == games[j].ToString())
                                    {
                                        open++;
                                        // The leading space left after removing "Hours:" is
                                        // accepted by the conversion; a conversion failure adds
                                        // the entry to the bad list again, so it can appear twice.
                                        hours += Conversions.ToInteger(fields[3].Replace("Hours:", ""));
                                        minutes += Conversions.ToInteger(fields[4].Replace("Minutes:", ""));
                                        seconds += Conversions.ToInteger(fields[5].Replace("Seconds:", ""));
                                    }
                                }
                                catch (Exception ex)
                                {
                                    erroCount++;
                                    erros.Add(datas[k].ToString());
                                }
                            }
                            // Normalizes the totals: 130 seconds becomes 10 seconds plus 2
                            // minutes, and 125 minutes becomes 5 minutes plus 2 hours; hours are
                            // never carried further.
                            while(seconds > 59)
                            {
                                seconds = seconds-60;
                                minutes++;
                            }
                            while (minutes > 59)
                            {
                                minutes = minutes -60;
                                hours++;
                            }
                            // Pads each column from the width of the previous value so counts line
                            // up at column 29 and the time labels follow at fixed widths; a longer
                            // game name keeps one space before its count.
                            ret += games[j].ToString() + open.ToString().PadLeft(Math.Max(29 - games[j].ToString().Length, open.ToString().Length + 1)) + " Hours:".PadLeft(16-open.ToString().Length) + hours.ToString() + " Minutes:".PadLeft(11-hours.ToString().Length) + minutes.ToString() + " Seconds:".PadLeft(11-minutes.ToString().Length) + seconds.ToString() + "\r\n";
                        }
                    }
                    
                }
                ret += "---------------------------------------------------------------------" + "\r\n";
                // The count includes lines rejected in either pass, one per failure.
                ret += "Log errors detected: " + erroCount.ToString() + "\r\n";
                if (erroCount > 0)
                {
                    ret += "\r\n";
                    ret += "List of the bad log entries" + "\r\n";
                    ret += "---------------------------------------------------------------------" + "\r\n";
                    // Bad lines are listed in the order they failed, with any leading '\n' still
                    // attached.
                    for (int x = 0; x <= erros.Count - 1; x++)
                    {
                        ret += erros[x].ToString() + "\r\n";
                    }
                }

            }
            else
            {
                // Replaces the report entirely, so callers cannot tell a missing file from an
                // empty one except by this text.
                ret = "No Log File Found.";
            }

            return ret;
        }
    }
}
