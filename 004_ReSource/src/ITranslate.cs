/*
 * Contract for translation: looks up keys in the current Language, raises LanguageChanged, and
 * adds items for a given language set.
 */
using System.Collections.Generic;

namespace ReSource
{
	public interface ITranslate : IService
	{
		string Language { get; set; }

		event LanguageChangedHandler LanguageChanged;

		string Translate(string Key);
		void AddTranslationValues(string LanguageSet, List<TranslateItem> NewItems);
		void Add(string LanguageSet, TranslateItem NewItem);
	}
}
