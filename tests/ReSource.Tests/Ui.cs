using System;
using System.Linq;
using System.Windows.Forms;

namespace ReSource.Tests
{
	/// <summary>
	/// Acts once on the first shown form that matches, from a timer on the modal loop, so a dialog
	/// or message box shown by the code under test closes instead of blocking the run; any other
	/// form shown meanwhile is closed, so a stray error box fails the test rather than hangs it.
	/// </summary>
	static class Ui
	{
		public static Timer OnShown(Func<Form, bool> Matches, Action<Form> Act)
		{
			Timer Tick = new Timer { Interval = 100 };
			bool Done = false;
			Tick.Tick += (s, e) =>
			{
				Form Shown = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible);
				if (Shown == null)
					return;
				if (!Done && Matches(Shown))
				{
					Done = true;
					Act(Shown);
				}
				else
					Shown.Close();
			};
			Tick.Start();
			return Tick;
		}
	}
}
