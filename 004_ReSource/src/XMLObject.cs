/*
 * Base for XML messages that serializes itself with XmlSerializer using its runtime type, so the
 * properties of derived classes such as ResponseXML are included. Setting Version to null or empty
 * stores "0", setting MessageType to null or empty stores "", and ID is stored as given. ToFile
 * writes the same text that ToString returns.
 */
using System.IO;
using System.Xml.Serialization;

namespace ReSource
{

	public class XMLObject
	{
		protected string _Version = "0";
		public string Version
		{
			get
			{
				return _Version;
			}

			set
			{
				if (string.IsNullOrEmpty(value))
					_Version = "0";
				else
					_Version = value;
			}
		}

		protected string _MessageType = "";
		public string MessageType
		{
			get
			{
				return _MessageType;
			}

			set
			{
				if (string.IsNullOrEmpty(value))
					_MessageType = "";
				else
					_MessageType = value;
			}
		}

		protected string _ID = "";
		public string ID
		{
			get
			{
				return _ID;
			}

			set
			{
				_ID = value;
			}
		}

		public void ToFile(string Filename)
		{
			// ToString declares utf-16, so the file is written in that encoding
			File.WriteAllText(Filename, ToString(), System.Text.Encoding.Unicode);
		}

		public override string ToString()
		{
			// GetType() gives the derived type, so a ResponseXML is written with its Success and
			// Message elements.
			XmlSerializer XS = new XmlSerializer(GetType());
			StringWriter S = new StringWriter();
			XS.Serialize(S, this);
			return S.ToString();
		}
	}
}
