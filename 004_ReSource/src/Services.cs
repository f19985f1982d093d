/*
 * Static registry of services by name, where each key holds a stack: SetService pushes an instance
 * that hides the current one, and RevertService pops it to bring back the previous one. The static
 * constructor registers a SimpleTranslation under "Translate". Log pushes a new FileLog when its
 * stack is missing or empty.
 */
using System.Collections.Generic;

namespace ReSource
{
	public class Services
	{
		protected static Dictionary<string, Stack<IService>> _Services;

		public static ILogging Log
		{
			get
			{
				if (!_Services.ContainsKey("Log") || _Services["Log"].Count == 0)
					SetService("Log", new FileLog());
				return (ILogging)GetService("Log");
			}

			set
			{
				SetService("Log", value);
			}
		}

		static Services()
		{
			_Services = new Dictionary<string, Stack<IService>>();
			SetService("Translate", new SimpleTranslation());
		}

		/// <summary>
		/// Peek throws if RevertService has emptied the stack for this key; a key that was never
		/// set returns null.
		/// </summary>
		public static IService GetService(string Key)
		{
			IService Ret = null;
			if (_Services.ContainsKey(Key))
				Ret = _Services[Key].Peek();
			return Ret;
		}

		public static void SetService(string Key, IService Value)
		{
			if (Value != null)
			{
				if (!_Services.ContainsKey(Key))
					_Services.Add(Key, new Stack<IService>());
				_Services[Key].Push(Value);
			}
		}

		/// <summary>
		/// Pop throws on an empty stack.
		/// </summary>
		public static IService RevertService(string Key)
		{
			IService Ret = null;
			if (_Services.ContainsKey(Key))
				Ret = _Services[Key].Pop();
			return Ret;
		}
	}
}
