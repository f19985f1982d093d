using System.IO;
using System.Xml;
using System.Xml.Serialization;

namespace ReSource
{
	/// <summary>
	/// Base of objects passed to and from a calling program as XML: the object serializes to its XML
	/// with ToString and is read back from a string or a document.
	/// </summary>
	public class ReSourceObject
	{
		public ReSourceObject()
		{
		}

		public static T FromString<T>(string XmlString)
		{
			XmlSerializer XS = new XmlSerializer(typeof(T));
			return (T)XS.Deserialize(new StringReader(XmlString));
		}

		public static T FromXmlDocument<T>(XmlDocument XmlDoc)
		{
			XmlSerializer XS = new XmlSerializer(typeof(T));
			return (T)XS.Deserialize(new XmlNodeReader(XmlDoc));
		}

		public override string ToString()
		{
			XmlSerializer XS = new XmlSerializer(GetType());
			StringWriter S = new StringWriter();
			XS.Serialize(S, this);
			return S.ToString();
		}
	}
}
