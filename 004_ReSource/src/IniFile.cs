using System;
using System.IO;

namespace ReSource.Transports
{
	/// <summary>
	/// Reads values from a settings file in INI form: "[Section]" headers and "Key=Value" lines.
	/// Section and key names match in any case; a missing key reads as an empty string.
	/// </summary>
	public class IniFile
	{
		protected string _FileName = "";

		public IniFile(string FileName)
		{
			_FileName = FileName;
		}

		public string GetKeyValue(string Section, string Key)
		{
			bool InSection = false;
			foreach (string RawLine in File.ReadAllLines(_FileName))
			{
				string Line = RawLine.Trim();
				int Split = Line.IndexOf('=');
				if (Line.StartsWith("[") && Line.EndsWith("]"))
					InSection = string.Equals(Line.Substring(1, Line.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase);
				else if (InSection && Split > 0 && string.Equals(Line.Substring(0, Split).Trim(), Key, StringComparison.OrdinalIgnoreCase))
					return Line.Substring(Split + 1).Trim();
			}
			return "";
		}
	}
}
