/*
 * Exposes a COM-visible customer-selection component to a host program through the CustSelect dual
 * interface. The host passes request XML to SetRequestXMLText and a connection string to
 * SetCustDBCN. SetCustDBCN opens the OLE DB connection, loads the CustomerSelect query into a
 * DataSet table named Phone, and hands both the DataSet and the connection to a frmSelectCustomer
 * dialog. ShowSelectCustomer gives the request to that dialog, shows it modally and takes its
 * ResponseXML, which GetResponseXMLText returns as text, while UnloadSelectCustomer closes and
 * releases the connection. XMLFunctions builds XML documents from a declaration, a root and child
 * elements that carry text.
 */
using System;
using System.Data.OleDb;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using System.Runtime.InteropServices;

using ReSource.ErrorMessaging;
using ReSource.QASLayout;
using System.Xml;

namespace ReSource.SelectCustomer
{
	/// <summary>
	/// ReSource Select Customer component.
	/// </summary>
	[Guid("5434DBC7-5416-40fb-B7E7-AFA3F1F821AC")]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[ComVisible(true)]
	public interface CustSelect
	{
		string GetResponseXMLText();

		int ShowSelectCustomer();

		int SetRequestXMLText(string NewSettings);

		int SetCustDBCN(string NewCNString);

		int UnloadSelectCustomer();
	}

	/// <summary>
	/// ReSource Select Customer component.
	/// </summary>
	[Guid("22B99D7A-5A8B-41b1-AF7F-6FE984B5407F")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComVisible(true)]
	[ComSourceInterfaces(typeof(CustSelect))]
	public class CustomerSelect : CustSelect
	{
		public ErrorMessage ErrMsg = new ErrorMessage();
		public DataSet ds = new System.Data.DataSet();

		protected XmlDocument _RequestXML;
		protected XmlDocument _ResponseXML;

		/// <summary>
		/// One dialog instance is created with the component and reused for every
		/// ShowSelectCustomer call.
		/// </summary>
		private frmSelectCustomer SelCustomer = new frmSelectCustomer();

	
		protected OleDbConnection _CustDBCN;

		public OleDbConnection CustDBCN
		{
			get
			{
				return _CustDBCN;
			}
			set
			{
				_CustDBCN = value;
			}
		}

		private void LoadDataTable()
		{

			try
			{
				var QAdapter = new OleDbDataAdapter("", CustDBCN);
				var QCommand = CustDBCN.CreateCommand();

				QAdapter.AcceptChangesDuringFill = false;
				QAdapter.AcceptChangesDuringUpdate = false;


				// A new DataSet replaces the previous one on each load, so the dialog must be
				// handed the new reference afterwards, as SetCustDBCN does.
				ds = new System.Data.DataSet();

				// Columns are aliased to display names such as First Name and Ref ID, while
				// BillToAddrId and CustId keep their own names.
				QCommand.CommandText = "SELECT CustomerSelect.Phone, CustomerSelect.Company, (CustomerSelect.FirstName) AS [First Name], " +
					"CustomerSelect.LastName AS [Last Name], CustomerSelect.Email, CustomerSelect.CustNumber AS [Ref ID], CustomerSelect.Balance, CustomerSelect.CreditLimit AS Limit, " +
					"CustomerSelect.Invoices AS Invoiced, CustomerSelect.sLastdate AS [Last date], CustomerSelect.ShowProspect AS Prospect, " +
					"CustomerSelect.ScanId AS [Scan Id], CustomerSelect.ShowStatus as Status, CustomerSelect.BillToAddrId, CustomerSelect.CustId FROM CustomerSelect;";

				QAdapter.SelectCommand = QCommand;
				QAdapter.Fill(ds, "Phone");
				
				QCommand.Dispose();
				QCommand = null;

				QAdapter.Dispose();
				QAdapter = null;

			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}

		}

		public XmlDocument ResponseXML
		{
			get
			{
				return _ResponseXML;
			}
			set
			{
				_ResponseXML = value;
			}
		}

		public XmlDocument RequestXML
		{
			get
			{
				return _RequestXML;
			}
			set
			{
				_RequestXML = value;
			}
		}

		public string GetResponseXMLText()
		{
			// ResponseXML is null until ShowSelectCustomer has run, so calling this first throws
			// back to the COM caller.
			return ResponseXML.InnerXml;
		}

		public int SetRequestXMLText(string POSSettings)
		{
			try
			{
				// The new document is created before parsing, so after a parse error RequestXML
				// holds an empty document, not the previous request.
				RequestXML = new XmlDocument();
				this.RequestXML.LoadXml(POSSettings);

				return 0;
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}

			return -1;
		}

		public int ShowSelectCustomer()
		{
			try
			{
				ResponseXML = new XmlDocument();

				SelCustomer.RequestXML = RequestXML;

				SelCustomer.ShowDialog();

				// The empty document created above is replaced by whatever the dialog holds when
				// it closes, which may be null.
				ResponseXML = SelCustomer.ResponseXML;

				return 0;
			}
			catch(Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}

			return -1;
		}

		public int UnloadSelectCustomer()
		{

			try
			{
				// Returns 1 when an open connection was closed and released, 2 when there was none
				// or it was not open, and -1 on error.
				if (CustDBCN != null)
				{
					if (CustDBCN.State == System.Data.ConnectionState.Open)
					{
						CustDBCN.Close();
						CustDBCN.Dispose();
						CustDBCN = null;

						return 1;
					}
                    else
						CustDBCN.Dispose();
				}

				CustDBCN = null;

				return 2;
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}

			return -1;
		}

		/// <summary>
		/// Set the Select Customer database connection and state
		/// </summary>
		/// <param name="NewCNString"></param>
		/// <returns></returns>
		public int SetCustDBCN(string NewCNString)
		{
			// Return codes: 1 means a new connection was opened, 2 means a closed connection was
			// reopened, 0 means it was already in another state, and -1 means any step below
			// threw.
			var QReturn = 0;

			try
			{
				if (CustDBCN == null)
				{
					CustDBCN = new OleDbConnection(NewCNString);
					CustDBCN.Open();
					QReturn = 1;
				}
				else if (CustDBCN.State == ConnectionState.Closed)
				{
					CustDBCN.Open();
					QReturn = 2;
				}
				else
				{
					QReturn = 0;
				}

				// LoadDataTable shows its own errors and does not throw, so a failed query keeps
				// the success code and the dialog gets an empty or earlier DataSet.
				LoadDataTable();

				SelCustomer.ds = ds;
				SelCustomer.CustDBCN = CustDBCN;


			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
				QReturn = -1;
			}

			return QReturn;
		}
	}

	public class XMLFunctions
	{		
		public ErrorMessage ErrMsg = new ErrorMessage();

		/// <summary>
		/// Create the root for a new xml document
		/// </summary>
		/// <param name="XmlDoc"></param>
		/// <param name="RootName"></param>
		/// <param name="RootText"></param>
		public void SetRoot(XmlDocument XmlDoc, string RootName, string RootText)
		{
			try
			{
				// CreateNode with XmlDeclaration produces a version 1.0 declaration, which must be
				// appended before the root element. On a document that already has content, either
				// append throws and the error is shown.
				var Declaration = XmlDoc.CreateNode(XmlNodeType.XmlDeclaration, "", "");
				XmlDoc.AppendChild(Declaration);

				var RootElement = XmlDoc.CreateElement("", RootName, "");
				// The root's first child is this text, so elements added later come after it.
				XmlText RootTextNode = XmlDoc.CreateTextNode(RootText);

				RootElement.AppendChild(RootTextNode);
				XmlDoc.AppendChild(RootElement);
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}

		}

		/// <summary>
		/// Creates an element with no namespace, sets its escaped text, and appends it as the last
		/// child of TopNode. A TopNode from another document or a null parent is reported, not
		/// thrown.
		/// </summary>
		public void CreateAppendNode(XmlDocument XmlDoc, XmlNode TopNode, string NewElemName, string NewElemText)
		{
			try
			{
				XmlElement NewElem = XmlDoc.CreateElement("", NewElemName, "");
				NewElem.InnerText = NewElemText;
				TopNode.AppendChild(NewElem);				
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}
		}

		/// <summary>
		/// Works the same as CreateAppendNode, but takes the parent typed as an XmlElement.
		/// </summary>
		public void CreateAppendElem(XmlDocument XmlDoc, XmlElement TopElem, string NewElemName, string NewElemText)
		{
			try
			{
				XmlElement NewElem = XmlDoc.CreateElement("", NewElemName, "");
				NewElem.InnerText = NewElemText;
				TopElem.AppendChild(NewElem);
			}
			catch (Exception ex)
			{
				ErrMsg.ShowError(ex, Convert.ToString(MethodBase.GetCurrentMethod()));
			}
		}
	}


}
