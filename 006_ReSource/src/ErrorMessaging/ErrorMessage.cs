/*
 * Shows an exception's message and the failing procedure's name in a modal Windows message box.
 */
using System;
using System.Windows.Forms;

namespace ReSource.ErrorMessaging
{
	/// <summary>
	/// Show error message
	/// </summary>
	public class ErrorMessage
	{
	
		public void ShowError(Exception ex, string mthd)
		{		
			MessageBox.Show($"{ex.Message}\r\nProcedure: {mthd}", "ReSource Error Handler");
		}
	
	}

}
