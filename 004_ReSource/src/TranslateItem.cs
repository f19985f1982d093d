/*
 * Key/value pair for translations; Key turns null into "", while Value may stay null.
 */
namespace ReSource
{
	public class TranslateItem
	{
		protected string _Key = "";
		public string Key
		{
			get
			{
				return _Key;
			}

			set
			{
				_Key = value ?? "";
			}
		}

		public string Value { get; set; }

		public TranslateItem() : this("", "")
		{
			
		}

		public TranslateItem(string NewKey, string NewValue)
		{
			Key = NewKey;
			Value = NewValue;
		}
	}
}
