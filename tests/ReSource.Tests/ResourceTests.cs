/*
 * Tests the ReSource helpers: business-minute counting, the string cipher, the dated log, phone
 * formatting, the service registry, translation, response XML, the error box, the QAS layout
 * record, customer selection and XML building. Tests that open forms pass Ui.OnShown a matcher and
 * an action, and the using block disposes the returned timer after the blocking call returns.
 * Parallel runs are off for the assembly because several tests replace the static Services.Log or
 * watch Application.OpenForms, which tests running at the same time would disturb.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using System.Xml.Serialization;
using ReSource.ErrorMessaging;
using ReSource.QASLayout;
using ReSource.SelectCustomer;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace ReSource.Tests
{
	public class ResourceTests
	{
		/// <summary>
		/// Each call makes a new, uniquely named folder so tests that write files never share one;
		/// nothing removes it afterwards.
		/// </summary>
		static string TempDir()
		{
			string Dir = Path.Combine(Path.GetTempPath(), "resource-tests-" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(Dir);
			return Dir;
		}

		/// <summary>
		/// The windows listed below add up to 60 + 180 + 0 + 60 = 300 minutes.
		/// </summary>
		[Fact]
		public void R1_BusinessMinutesAcrossAWeekend()
		{
			// Friday 16:00-17:00, Saturday 9-12, Sunday closed, Monday 7:00-8:00
			Assert.Equal(300, BusinessTime.CalculateBusinessMinutes(new DateTime(2024, 5, 31, 16, 0, 0), new DateTime(2024, 6, 3, 8, 0, 0)));
		}

		/// <summary>
		/// Arguments are start day, hour and minute, then end day, hour and minute, then the
		/// expected minutes. The rows imply weekday hours of 7:00 to 17:00 and Saturday hours of
		/// 9:00 to 12:00, so Thursday 15:00 to 17:45 is cut at 17:00 and gives 120.
		/// </summary>
		[Theory]
		[InlineData(3, 5, 30, 3, 8, 0, 60)]    // a start before opening counts from opening
		[InlineData(3, 9, 0, 3, 8, 0, 0)]      // an end before the start counts nothing
		[InlineData(3, 17, 30, 4, 7, 0, 0)]    // a start in the closing hour moves to the next opening
		[InlineData(6, 15, 0, 6, 17, 45, 120)] // an end in the closing hour comes back to closing
		[InlineData(7, 17, 30, 10, 8, 0, 240)] // Friday after closing: Saturday 9-12 and Monday 7-8
		[InlineData(8, 12, 30, 10, 8, 0, 60)]  // Saturday after closing: Monday 7-8 only
		public void BusinessMinutesRules(int D1, int H1, int M1, int D2, int H2, int M2, int Expected)
		{
			// June 2024: Monday the 3rd to Monday the 10th
			Assert.Equal(Expected, BusinessTime.CalculateBusinessMinutes(new DateTime(2024, 6, D1, H1, M1, 0), new DateTime(2024, 6, D2, H2, M2, 0)));
		}

		[Fact]
		public void R2_EncryptsToHexAndDecryptsBack()
		{
			Crypt Engine = new Crypt();
			string Secret = Engine.Encrypt("4111 1111 1111 1111");
			// 64 hex digits are 32 bytes of cipher text for the 19-character input.
			Assert.Matches("^[0-9a-f]{64}$", Secret);
			Assert.Equal("4111 1111 1111 1111", Engine.Decrypt(Secret));
		}

		[Fact]
		public void CryptRules()
		{
			string Secret = new Crypt().Encrypt("4111");
			// A Crypt built with another key and IV must not give back the plain text, and empty
			// input encrypts to an empty string.
			Assert.NotEqual("4111", new Crypt("ANOTHER_KEY_0123456789ABCDEFGHIJ", "ANOTHER_IV_0123456789ABCDEFGHIJK").Decrypt(Secret));
			Assert.Equal("", new Crypt().Encrypt(""));
		}

		[Fact]
		public void R3_LogWritesADatedFile()
		{
			string Dir = TempDir();
			// Services.Log is shared static state, and pointing it at a fresh folder keeps this
			// test's file apart. The name comes from today's local date, and the line starts with
			// ~ and a timestamp.
			Services.Log.Path = Dir;
			Services.Log.LogError("printer offline");
			string[] Lines = File.ReadAllLines(Path.Combine(Dir, "log_" + DateTime.Now.ToString("yyyyMMdd") + ".log"));
			Assert.Matches(@"^~\d{4}-\d\d-\d\d \d\d:\d\d:\d\d: printer offline$", Lines.Single());
		}

		[Fact]
		public void R4_FormatsTenDigitPhones()
		{
			Assert.Equal("(800)555-1234", Formatting.Phone("8005551234", "US"));
			Assert.Equal("555-1234", Formatting.Phone("555-1234", "US"));
		}

		[Fact]
		public void R5_ServicesStackAndRevert()
		{
			// Setting Log puts Mine on top, RevertService hands back the removed service and
			// leaves an earlier Log in place, and an unknown name gives null.
			FileLog Mine = new FileLog { Path = "mine" };
			Services.Log = Mine;
			Assert.Same(Mine, Services.Log);
			Assert.Same(Mine, Services.RevertService("Log"));
			Assert.NotSame(Mine, Services.Log);
			Assert.IsType<SimpleTranslation>(Services.GetService("Translate"));
			Assert.Null(Services.GetService("Nothing"));
		}

		[Fact]
		public void R6_TranslatesByLanguageAndSignalsTheChange()
		{
			SimpleTranslation Words = new SimpleTranslation();
			int Changes = 0;
			Words.LanguageChanged += () => Changes++;
			Words.AddTranslationValues("fr-FR", new List<TranslateItem> { new TranslateItem("Customer", "Client") });
			// Until Language changes, the word comes back as given, and the French entry applies
			// only after the switch, which raises LanguageChanged once.
			Assert.Equal("Customer", Words.Translate("Customer"));
			Words.Language = "fr-FR";
			Assert.Equal("Client", Words.Translate("Customer"));
			Assert.Equal(1, Changes);
		}

		[Fact]
		public void TranslationRules()
		{
			SimpleTranslation Words = new SimpleTranslation();
			int Changes = 0;
			Words.LanguageChanged += () => Changes++;
			// Setting the current language raises no event, while null falls back to en-US and
			// counts as a change, giving 2. A key added twice keeps the later value.
			Words.Language = "en-US";
			Assert.Equal(0, Changes);
			Words.Language = "de-DE";
			Words.Language = null;
			Assert.Equal("en-US", Words.Language);
			Assert.Equal(2, Changes);
			Words.Add("en-US", new TranslateItem("Ok", "Okay"));
			Words.Add("en-US", new TranslateItem("Ok", "OK"));
			Assert.Equal("OK", Words.Translate("Ok"));
		}

		[Fact]
		public void R7_ResponseToStringAndFile()
		{
			ResponseXML Response = new ResponseXML(new XMLObject { MessageType = "Quote", ID = "7" }) { Success = false };
			Response.AddMessage("No rate");
			Response.AddMessage("No zone");
			Assert.Contains("<MessageType>Quote</MessageType>", Response.ToString());
			string File = Path.Combine(TempDir(), "response.xml");
			Response.ToFile(File);
			ResponseXML Read;
			using (FileStream Stream = System.IO.File.OpenRead(File))
				Read = (ResponseXML)new XmlSerializer(typeof(ResponseXML)).Deserialize(Stream);
			Assert.Equal("No rate\nNo zone", Read.Message);
			Assert.False(Read.Success);
			Assert.Equal("7", Read.ID);
		}

		[Fact]
		public void R8_ErrorBoxShowsTheMessage()
		{
			string Caption = null;
			// The matcher accepts any form, so whatever box ShowError opens has its caption
			// recorded and is then closed.
			using (Ui.OnShown(f => true, f => { Caption = f.Text; f.Close(); }))
				new ErrorMessage().ShowError(new InvalidOperationException("boom"), "Method");
			Assert.Equal("ReSource Error Handler", Caption);
		}

		[Fact]
		public void R9_QASLayoutResetAndUnreadableTable()
		{
			QASLayoutCls Layout = new QASLayoutCls();
			// Reset sets the layout name and Disabled values that the final asserts expect to
			// survive the failed read.
			Layout.Reset();
			bool Shown = false;
			// no connection was set: the error is shown and the defaults stay
			using (Ui.OnShown(f => true, f => { Shown = true; f.Close(); }))
				Layout.GetQASLayout();
			Assert.True(Shown);
			Assert.Equal("Select Customer,USE", Layout.LayoutName);
			Assert.Equal(0, Layout.Disabled);
		}

		[Fact]
		public void R10_CustomerSelectCancelledNamesNoCustomer()
		{
			CustomerSelect Component = new CustomerSelect();
			// A well-formed request is accepted with 0. Cancelling the dialog also answers 0 and
			// leaves an empty SelectCustomer response, and unloading answers 2.
			Assert.Equal(0, Component.SetRequestXMLText("<POSSettings><Store>1</Store></POSSettings>"));
			using (Ui.OnShown(f => f is frmSelectCustomer, f => f.CancelButton.PerformClick()))
				Assert.Equal(0, Component.ShowSelectCustomer());
			Assert.Equal("<?xml version=\"1.0\"?><SelectCustomer></SelectCustomer>", Component.GetResponseXMLText());
			Assert.Equal(2, Component.UnloadSelectCustomer());
		}

		[Fact]
		public void CustomerDialogAnswersWithTheChosenCustomer()
		{
			DataSet Customers = new DataSet();
			DataTable Phone = Customers.Tables.Add("Phone");
			Phone.Columns.Add("Company");
			Phone.Columns.Add("BillToAddrId", typeof(int));
			Phone.Columns.Add("CustId", typeof(int));
			Phone.Rows.Add("Acme", 11, 1);
			Phone.Rows.Add("Bolt", 22, 2);
			frmSelectCustomer Dialog = new frmSelectCustomer { ds = Customers };
			using (Ui.OnShown(f => f == Dialog, f =>
			{
				DataGridView Grid = f.Controls.OfType<DataGridView>().Single();
				// Choosing the second row picks Bolt, so the response carries CustId 2 and
				// BillToAddrId 22.
				Grid.CurrentCell = Grid.Rows[1].Cells[0];
				f.AcceptButton.PerformClick();
			}))
				Assert.Equal(DialogResult.OK, Dialog.ShowDialog());
			Assert.Equal("2", Dialog.ResponseXML.SelectSingleNode("/SelectCustomer/CustId").InnerText);
			Assert.Equal("22", Dialog.ResponseXML.SelectSingleNode("/SelectCustomer/BillToAddrId").InnerText);
		}

		[Fact]
		public void CustomerSelectRejectsABadRequest()
		{
			// The unclosed tag makes the request unreadable, so the component shows a form, which
			// is closed here, and returns -1.
			using (Ui.OnShown(f => true, f => f.Close()))
				Assert.Equal(-1, new CustomerSelect().SetRequestXMLText("<POSSettings>"));
		}

		[Fact]
		public void R11_BuildsXmlDocuments()
		{
			XmlDocument Doc = new XmlDocument();
			XMLFunctions Xml = new XMLFunctions();
			Xml.SetRoot(Doc, "Customer", "");
			Xml.CreateAppendNode(Doc, Doc.DocumentElement, "Name", "A & B");
			Xml.CreateAppendElem(Doc, Doc.DocumentElement, "Id", "5");
			// The ampersand in the text is escaped, and the declaration carries only the version.
			Assert.Equal("<?xml version=\"1.0\"?><Customer><Name>A &amp; B</Name><Id>5</Id></Customer>", Doc.OuterXml);
		}
	}
}
