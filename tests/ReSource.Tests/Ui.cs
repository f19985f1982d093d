using System;
using System.Linq;
using System.Windows.Forms;

namespace ReSource.Tests
{
	/// <summary>
	/// Acts on the first shown form that matches, from a timer on the modal loop, so a dialog
	/// or message box shown by the code under test closes itself instead of blocking the run.
	/// </summary>
	static class Ui
	{
		public static Timer OnShown(Func<Form, bool> Matches, Action<Form> Act)
		{
			Timer Tick = new Timer { Interval = 100 };
			Tick.Tick += (s, e) =>
			{
				Form Shown = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Visible && Matches(f));
				if (Shown != null)
				{
					Tick.Stop();
					Act(Shown);
				}
			};
			Tick.Start();
			return Tick;
		}
	}
}
