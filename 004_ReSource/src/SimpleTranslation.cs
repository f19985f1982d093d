/*
 * In-memory translation service that maps each language set to its own key-to-item map. Translate
 * looks in the current Language and returns the key itself when no item matches. Add replaces any
 * item that has the same key. Setting Language raises LanguageChanged only when the value really
 * changes.
 */
using System.Collections.Generic;

namespace ReSource
{
	public delegate void LanguageChangedHandler();

	public class SimpleTranslation : ITranslate
	{
		protected string _Language = "en-US";
		public string Language
		{
			get
			{
				return _Language;
			}

			set
			{
				// Null or empty resets to "en-US", so setting "" while the language is already
				// "en-US" raises no event.
				if (string.IsNullOrEmpty(value))
					value = "en-US";
				if (_Language != value)
				{
					_Language = value;
					if (LanguageChanged != null)
						LanguageChanged();
				}
			}
		}

		protected SerializableDictionary<string, SerializableDictionary<string, TranslateItem>> _Items =
			new SerializableDictionary<string, SerializableDictionary<string, TranslateItem>>();
		public event LanguageChangedHandler LanguageChanged;

		protected SerializableDictionary<string, SerializableDictionary<string, TranslateItem>> Items
		{
			get
			{
				return _Items;
			}
		}

		public string Translate(string Key)
		{
			string Ret = Key;
			// The first lookup in a language creates an empty map for it, so Translate changes
			// Items.
			if (!_Items.ContainsKey(Language))
				Items.Add(Language, new SerializableDictionary<string, TranslateItem>());
			if (Items[Language].ContainsKey(Key))
				Ret = Items[Language][Key].Value;
			
			return Ret;
		}

		public void AddTranslationValues(string LanguageSet, List<TranslateItem> NewItems)
		{
			foreach (TranslateItem Item in NewItems)
				Add(LanguageSet, Item);
		}

		public void Add(string LanguageSet, TranslateItem NewItem)
		{
			if (!_Items.ContainsKey(LanguageSet))
				Items.Add(LanguageSet, new SerializableDictionary<string, TranslateItem>());
			// NewItem.Key is never null because the TranslateItem setter turns null into "", and
			// adding the same key again keeps the later item.
			if (Items[LanguageSet].ContainsKey(NewItem.Key))
				Items[LanguageSet][NewItem.Key] = NewItem;
			else
				Items[LanguageSet].Add(NewItem.Key, NewItem);
		}
	}
}
