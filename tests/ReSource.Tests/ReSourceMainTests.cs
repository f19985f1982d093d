/*
 * Checks the ReSourceMain record classes without a database. It covers property-change events and
 * dirty flags, finding a special on a package by id, and lenient string-to-number conversion. It
 * also covers a rating reply's XML output, file save and reset. Each test builds its own objects,
 * and only the reply test writes a file, under a unique name in the temp folder.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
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
			// Assigning the same value again must raise no event, since the expected list below
			// holds TrackNo only once.
			Package.TrackNo = "1Z999";
			Package.ScaleWeight = 2.5;
			Assert.Equal(new[] { "TrackNo", "ScaleWeight" }, Changed);
			Assert.True(Package.IsDirty);

			SpecialsCls Special = new SpecialsCls();
			CommodityCls Commodity = new CommodityCls();
			// Every listed record type must implement INotifyPropertyChanged, and Special and
			// Commodity are then subscribed through that interface.
			Assert.All(new object[] { Package, new AddressCls(), new FedExInfo(), new PKGCustPackInvExt(), new PkgCustPackBoxExt(),
				new PkgCustPackExt(), Special, Commodity, new AirbornePkgInfo() }, Record => Assert.IsAssignableFrom<INotifyPropertyChanged>(Record));
			Changed.Clear();
			((INotifyPropertyChanged)Special).PropertyChanged += (s, e) => Changed.Add(e.PropertyName);
			((INotifyPropertyChanged)Commodity).PropertyChanged += (s, e) => Changed.Add(e.PropertyName);
			Special.ServiceName = "Saturday delivery";
			Special.TypeName = "Delivery";
			Special.ServiceTrack = "SAT";
			Commodity.Length = 12;
			Commodity.Width = 8;
			Commodity.Height = 4;
			Assert.Equal(new[] { "ServiceName", "TypeName", "ServiceTrack", "Length", "Width", "Height" }, Changed);
			Assert.True(Commodity.IsDirty);
		}

		[Fact]
		public void M2_FindsASpecialOnThePackage()
		{
			PkgPackages Package = new PkgPackages();
			// Id 7 sits at positions 0 and 2, so the lookups below show that the first match's
			// position is returned, and -1 when no special has the id.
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
			// A decimal string yields 0 rather than a truncated 42.
			Assert.Equal(0, Package.SafeInt("42.5"));
			Assert.Equal(2.5, Package.SafeDouble("2.5"));
			Assert.Equal(0, Package.SafeDouble("heavy"));
			Assert.Equal(12.75m, Package.SafeDecimal("12.75"));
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
			// Reset answers 0 and puts ReferenceId back to the text "0", not an empty string.
			Assert.Equal(0, Reply.Reset());
			Assert.Equal("0", Reply.ReferenceId);
			Assert.Equal(0, Reply.StatusId);
			Assert.Empty(Reply.RespRateList);
		}
	}
}
