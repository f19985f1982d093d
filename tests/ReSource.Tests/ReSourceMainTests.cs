using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Xml;
using ReSourceMain;
using Xunit;

namespace ReSource.Tests
{
	public class ReSourceMainTests
	{
		[Fact]
		public void M1_ChangesAreTrackedAndAnnounced()
		{
			PkgPackages Package = new PkgPackages();
			List<string> Changed = new List<string>();
			Package.PropertyChanged += (s, e) => Changed.Add(e.PropertyName);
			Assert.False(Package.IsDirty);
			Package.TrackNo = "1Z999";
			Package.TrackNo = "1Z999";
			Package.ScaleWeight = 2.5;
			Assert.Equal(new[] { "TrackNo", "ScaleWeight" }, Changed);
			Assert.True(Package.IsDirty);
		}

		/// <summary>
		/// Each notifying property of every record class announces itself by its own name; the
		/// specials' renamed columns announce the column, and a few plain properties stay silent.
		/// </summary>
		[Fact]
		public void EveryPropertyAnnouncesItsOwnName()
		{
			Dictionary<string, string> Expected = new Dictionary<string, string>
			{
				{ "SpecialsCls.ServiceName", "Name" }, { "SpecialsCls.TypeName", "Type" }, { "SpecialsCls.ServiceTrack", "Id" },
				{ "PkgPackages.DestResChk", null }, { "PkgPackages.DestShippedFor", null },
				{ "CommodityCls.Length", null }, { "CommodityCls.Width", null }, { "CommodityCls.Height", null },
			};
			Type[] Records = { typeof(AddressCls), typeof(FedExInfo), typeof(PKGCustPackInvExt), typeof(PkgCustPackBoxExt), typeof(PkgCustPackExt),
				typeof(PkgPackages), typeof(SpecialsCls), typeof(CommodityCls), typeof(AirbornePkgInfo) };
			List<string> Wrong = new List<string>();
			foreach (Type Record in Records)
			{
				object Item = Activator.CreateInstance(Record);
				string Heard = null;
				Record.GetEvent("PropertyChanged").AddEventHandler(Item, new PropertyChangedEventHandler((s, e) => Heard = e.PropertyName));
				foreach (var Property in Record.GetProperties().Where(p => p.CanWrite && p.Name != "IsDirty" && !p.PropertyType.IsGenericType))
				{
					object Value = Property.PropertyType == typeof(string) ? "x" : Property.PropertyType == typeof(bool) ? true
						: Property.PropertyType == typeof(DateTime) ? new DateTime(2024, 1, 2) : Convert.ChangeType(7, Property.PropertyType);
					Heard = null;
					Property.SetValue(Item, Value, null);
					string Key = Record.Name + "." + Property.Name;
					string Want = Expected.ContainsKey(Key) ? Expected[Key] : Property.Name;
					if (Heard != Want)
						Wrong.Add(Key + " announced " + (Heard ?? "nothing"));
				}
			}
			Assert.Empty(Wrong);
		}

		[Fact]
		public void M2_FindsASpecialOnThePackage()
		{
			PkgPackages Package = new PkgPackages();
			foreach (int Id in new[] { 7, 12, 7 })
				Package.specials.Add(new SpecialsCls { SpclID = Id });
			Assert.Equal(0, Package.IsSpecialSet(7));
			Assert.Equal(1, Package.IsSpecialSet(12));
			Assert.Equal(-1, Package.IsSpecialSet(3));
		}

		[Fact]
		public void NumberConversionIsLenient()
		{
			PkgPackages Package = new PkgPackages();
			Assert.Equal(42, Package.SafeInt("42"));
			Assert.Equal(0, Package.SafeInt("42.5"));
			Assert.Equal(0, Package.SafeInt(""));
			Assert.Equal(2.5, Package.SafeDouble("2.5"));
			Assert.Equal(0, Package.SafeDouble("heavy"));
			Assert.Equal(12.75m, Package.SafeDecimal("12.75"));
			Assert.Equal(0m, Package.SafeDecimal(null));
		}

		[Fact]
		public void M3_RatingReplyToXmlAndReset()
		{
			WSResponse Reply = new WSResponse { PkgId = 5, StatusId = 2, ReferenceId = "R-1" };
			Reply.RespRateList.Add(new ResponseRate { Name = "Ground", ChargesTotal = 12.5 });
			Assert.Contains("<Name>Ground</Name>", Reply.ToString());
			Assert.Equal("WSResponse", Reply.ToXmlDocument().DocumentElement.Name);
			string File = Path.Combine(Path.GetTempPath(), "resource-tests-" + Guid.NewGuid().ToString("N") + ".xml");
			Reply.ToXMLFile(File);
			XmlDocument Saved = new XmlDocument();
			Saved.Load(File);
			Assert.Equal("12.5", Saved.SelectSingleNode("/WSResponse/RespRateList/ResponseRate/ChargesTotal").InnerText);
			Assert.Equal(0, Reply.Reset());
			Assert.Equal("0", Reply.ReferenceId);
			Assert.Equal(0, Reply.StatusId);
			Assert.Empty(Reply.RespRateList);
		}
	}
}
