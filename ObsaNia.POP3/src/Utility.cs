/*
 * Error log. LogError appends the current time, the text and a blank line to a log file in the
 * working directory, but only while the static IsDebugged flag is true.
 */
namespace ObsaNia.POP3 {

	using System;
	using System.IO;

	internal class Utility {
		private static bool IsDebugged = false;
		private static string LogFile = @"norvatec.pop3.log";

		public Utility() {
		}

		internal static void LogError(string strText) {
			if (IsDebugged) {
				FileInfo fInfo = null;
				StreamWriter sWriter = null;
				try {
					fInfo = new FileInfo(LogFile);
					sWriter = fInfo.AppendText();
					sWriter.WriteLine(DateTime.Now);
					sWriter.WriteLine(strText);
					sWriter.WriteLine("\r\n");
					sWriter.Flush();
				}
				finally {
					if (sWriter != null) {
						sWriter.Close();
						sWriter = null;
					}
				}
			}
		}


	}
}
