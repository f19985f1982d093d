/*
 * Loads the customer-selection layout settings from the QASLayoutStrings table over an OLE DB
 * connection and keeps them in three properties. A caller opens the connection with SetQASDBCN and
 * then calls GetQASLayout, which reads every row, picks the enabled rows for the SelectCustomer
 * form, and closes and drops the connection. Reset puts default values into the same properties.
 * Errors are shown in a message box through ErrorMessage instead of being thrown, so callers only
 * see a return code or properties left unchanged.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb;

using ReSource.ErrorMessaging;

namespace ReSource.QASLayout
{
	public class QASLayoutCls
	{
		public ErrorMessage ErrMsg = new ErrorMessage();
		public DataSet ds = new System.Data.DataSet();
		public const string QASFormName = "SelectCustomer";
		
		protected string _LayoutName;
		protected int _Disabled;
		protected int _NoResidential;
		protected OleDbConnection _QASDBCN;

		public string LayoutName
		{
			get
			{
				return _LayoutName;
			}
			set
			{
				_LayoutName = value;
			}
		}

		public int Disabled
		{
			get
			{
				return _Disabled;
			}
			set
			{
				_Disabled = value;
			}
		}

		public int NoResidential
		{
			get
			{
				return _NoResidential;
			}
			set
			{
				_NoResidential = value;
			}
		}

		public OleDbConnection QASDBCN
		{
			get
			{
				return _QASDBCN;
			}
			set
			{
				_QASDBCN = value;
			}
		}

		/// <summary>
		/// Set the QAS Database connection and state
		/// </summary>
		/// <param name="NewCNString"></param>
		/// <returns></returns>
		public int SetQASDBCN(string NewCNString)
		{
			// Return codes: 1 means a new connection was opened, 2 means a closed connection was
			// reopened, and 0 means the connection was in another state or opening a new one
			// threw.
			var QReturn = 0;
			try
			{
				if (QASDBCN == null)
				{
					QASDBCN = new OleDbConnection(NewCNString);
					// If Open throws, the new connection object stays in QASDBCN, so the next call
					// takes the reopen branch.
					QASDBCN.Open();
					QReturn = 1;
				}
				else if (QASDBCN.State == ConnectionState.Closed)
				{
					QASDBCN.Open();
					QReturn = 2;
				}
				else
				{
					QReturn = 0;
				}
				
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}

			return QReturn;
		}

		public void Reset()
		{
			try
			{
				// These are the defaults that GetQASLayout keeps when no enabled SelectCustomer
				// row exists.
				LayoutName = "Select Customer,USE";
				Disabled = 0;
				NoResidential = 0;
			}
			catch(Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}
		}
		
		/// <summary>
		/// Get the settings from the POS database table QASLayoutStrings
		/// </summary>
		public void GetQASLayout()
		{
			try
			{
				// The adapter starts with an empty query, and its SelectCommand is replaced below.
				var QAdapter = new OleDbDataAdapter("", QASDBCN);
				var QCommand = QASDBCN.CreateCommand();

				QAdapter.AcceptChangesDuringFill = false;
				QAdapter.AcceptChangesDuringUpdate = false;

				ds = new System.Data.DataSet();

				QCommand.CommandText = "SELECT (QASLayoutStrings.Type) as FormName, (QASLayoutStrings.ProdNum) as LayoutName, [QASLayoutStrings].[NoResidential], [QASLayoutStrings].[Disabled] FROM QASLayoutStrings;";

				QAdapter.SelectCommand = QCommand;
				
				QAdapter.Fill(ds, "Layouts");

				if (ds.Tables["Layouts"].Rows.Count > 0)
				{

					// Rows are filtered in memory with DataTable.Select. When several rows match,
					// the loop keeps the values from the last one.
					string QFind = "FormName = 'SelectCustomer' AND Disabled = 0";

					DataRow[] result = ds.Tables["Layouts"].Select(QFind);

					if (result.Length > 0)
					{
						foreach(DataRow QLayout in result)
						{
							LayoutName = (string)QLayout["LayoutName"];
							// The int casts need the columns to come back as 32-bit integers. Any
							// other type or DBNull throws into the catch, and the properties
							// already assigned keep their new values.
							Disabled = (int)QLayout["Disabled"];
							NoResidential = (int)QLayout["NoResidential"];
						}
					}
				
				}

				QCommand.Dispose();
				QCommand = null;

				QAdapter.Dispose();
				QAdapter = null;

				// The connection is closed, disposed and cleared after one read, so SetQASDBCN
				// must run again before another GetQASLayout.
				QASDBCN.Close();
				QASDBCN.Dispose();
				QASDBCN = null;


			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}
		}

	}
}
