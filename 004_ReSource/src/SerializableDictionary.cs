using System.Collections.Generic;

namespace ReSource
{
	/// <summary>
	/// Keyed values (a column name to its value, a language to its items). Nothing removes a
	/// key, so enumeration runs in insertion order: callers bind parameters by that position.
	/// </summary>
	public class SerializableDictionary<TKey, TValue> : Dictionary<TKey, TValue>
	{
	}
}
