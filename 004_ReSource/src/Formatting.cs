/*
 * Formats a ten-character input as (555)123-4567; inputs of any other length are returned
 * unchanged.
 */
namespace ReSource
{
	public class Formatting
	{
		public static string Phone(string Input, string Origin)
		{
			string Ret = Input;
			if (Ret.Length == 10)
				Ret = string.Format("({0}){1}-{2}", Ret.Substring(0, 3), Ret.Substring(3, 3), Ret.Substring(6));
			return Ret;
		}
	}
}
