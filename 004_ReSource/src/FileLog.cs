/*
 * Appends each error as a timestamped line to a log_yyyyMMdd.log file for the current day, inside
 * the Path directory, which defaults to a relative "log" folder and is created if it is missing.
 */
using System;
using System.IO;

namespace ReSource
{
	public class FileLog : ILogging
	{
		protected string _Path = "log";
		public string Path
		{
			get
			{
				return _Path;
			}

			set
			{
				_Path = value;
			}
		}

		public void LogError(string Message)
		{
			DateTime Now = DateTime.Now;
			if (!Directory.Exists(Path))
				Directory.CreateDirectory(Path);
			string FileName = Path + "\\log_" + Now.ToString("yyyyMMdd") + ".log";
			File.AppendAllText(FileName, "~" + Now.ToString("yyyy-MM-dd HH:mm:ss") + ": " + Message + "\n");
		}
	}
}
