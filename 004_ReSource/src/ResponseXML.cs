/*
 * A reply message serialized as XML through XMLObject, adding a Success flag that starts true and
 * a Message text that builds up. The copy constructor takes Version, MessageType and ID from
 * another XMLObject.
 */
namespace ReSource
{
	public class ResponseXML : XMLObject
	{
		protected bool _Success = true;
		public bool Success
		{
			get
			{
				return _Success;
			}

			set
			{
				_Success = value;
			}
		}

		protected string _Message = "";
		public string Message
		{
			get
			{
				return _Message;
			}

			set
			{
				if (value == null)
					_Message = "";
				else
					_Message = value;
			}
		}

		public ResponseXML()
		{
		}

		public ResponseXML(XMLObject Other)
		{
			Version = Other.Version;
			MessageType = Other.MessageType;
			ID = Other.ID;
		}

		/// <summary>
		/// Separates entries with a newline, so adding "a" and then "b" gives "a\nb".
		/// </summary>
		public void AddMessage(string MoreMessage)
		{
			if (Message.Length > 0)
				Message += "\n";
			Message += MoreMessage;
		}
	}
}
