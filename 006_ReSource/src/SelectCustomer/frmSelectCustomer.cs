/*
 * Shows the customers of ds in a read-only grid and writes the one the user picks into
 * ResponseXML. Each time the form becomes visible it binds the grid to the "Phone" table and
 * resets ResponseXML to a document naming no customer. Select, Enter or a double-click on a data
 * row copies that row's CustId and BillToAddrId into ResponseXML and closes with OK. Cancel closes
 * without a choice, so the caller must fill ds before showing the form.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;

using ReSource.ErrorMessaging;

namespace ReSource.SelectCustomer
{
	/// <summary>
	/// Select Customer dialog: lists the customers of ds and puts the chosen one into ResponseXML.
	/// </summary>
	public class frmSelectCustomer : Form
	{
		public ErrorMessage ErrMsg = new ErrorMessage();
		public XMLFunctions XmlFunc = new XMLFunctions();
		/// <summary>
		/// The "Phone" table must have CustId and BillToAddrId columns; if either is missing,
		/// SetResponse throws and ShowError reports it.
		/// </summary>
		public DataSet ds = new System.Data.DataSet();
		public OleDbConnection CustDBCN;
		public XmlDocument RequestXML;
		/// <summary>
		/// SetResponse replaces this with a new document on each call, so a reference taken earlier
		/// keeps the old response.
		/// </summary>
		public XmlDocument ResponseXML;

		protected DataGridView dgvCustomers;
		protected Button btnSelect;
		protected Button btnCancel;

		public frmSelectCustomer()
		{
			dgvCustomers = new DataGridView();
			btnSelect = new Button();
			btnCancel = new Button();

			dgvCustomers.Dock = DockStyle.Top;
			// A fixed height of 320 under top docking leaves the strip from y=330 free for the
			// buttons inside the 366-pixel client area.
			dgvCustomers.Height = 320;
			dgvCustomers.ReadOnly = true;
			// With no blank new row, every CurrentRow is bound to a DataRowView, so the cast in
			// btnSelect_Click has a row to read.
			dgvCustomers.AllowUserToAddRows = false;
			dgvCustomers.MultiSelect = false;
			dgvCustomers.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			dgvCustomers.CellDoubleClick += new DataGridViewCellEventHandler(dgvCustomers_CellDoubleClick);

			btnSelect.Text = "&Select";
			btnSelect.SetBounds(560, 330, 100, 28);
			btnSelect.Click += new EventHandler(btnSelect_Click);

			btnCancel.Text = "&Cancel";
			btnCancel.SetBounds(670, 330, 100, 28);
			// This closes a modal dialog without any handler, and ResponseXML keeps the
			// no-customer document set on showing.
			btnCancel.DialogResult = DialogResult.Cancel;

			AcceptButton = btnSelect;
			CancelButton = btnCancel;
			ClientSize = new System.Drawing.Size(780, 366);
			Controls.AddRange(new Control[] { dgvCustomers, btnSelect, btnCancel });
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = false;
			MinimizeBox = false;
			StartPosition = FormStartPosition.CenterScreen;
			Text = "Select Customer";
			// VisibleChanged fires on hide as well as show; the handler acts only when Visible is
			// true.
			VisibleChanged += new EventHandler(frmSelectCustomer_VisibleChanged);
		}

		/// <summary>
		/// Each showing lists the current customers and starts with a response naming no customer.
		/// </summary>
		private void frmSelectCustomer_VisibleChanged(object sender, EventArgs e)
		{
			try
			{
				if (Visible)
				{
					// If ds has no table by that name, the indexer returns null and the grid shows
					// no rows.
					dgvCustomers.DataSource = ds.Tables["Phone"];
					SetResponse(null);
				}
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}
		}

		private void dgvCustomers_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
		{
			// Double-clicking a column header gives RowIndex -1, so it selects nothing.
			if (e.RowIndex >= 0)
				btnSelect_Click(sender, e);
		}

		private void btnSelect_Click(object sender, EventArgs e)
		{
			try
			{
				// An empty grid has no CurrentRow; the click then does nothing and the dialog
				// stays open.
				if (dgvCustomers.CurrentRow != null)
				{
					// The response is built before DialogResult is set, because setting it closes
					// a modal form and the caller reads ResponseXML next.
					SetResponse(((DataRowView)dgvCustomers.CurrentRow.DataBoundItem).Row);
					DialogResult = DialogResult.OK;
				}
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}
		}

		/// <summary>
		/// Build the response for the chosen customer; without one it names no customer.
		/// </summary>
		protected void SetResponse(DataRow Customer)
		{
			ResponseXML = new XmlDocument();
			XmlFunc.SetRoot(ResponseXML, "SelectCustomer", "");

			if (Customer != null)
			{
				// A DBNull cell converts to an empty string, so the node is still written, with no
				// text.
				XmlFunc.CreateAppendNode(ResponseXML, ResponseXML.DocumentElement, "CustId", Convert.ToString(Customer["CustId"]));
				XmlFunc.CreateAppendNode(ResponseXML, ResponseXML.DocumentElement, "BillToAddrId", Convert.ToString(Customer["BillToAddrId"]));
			}
		}
	}
}
