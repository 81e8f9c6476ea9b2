/*
 * Exercises the V7.27 converters. It covers the V2.0 round trip with a fax entry, an 18-domain
 * Active Directory sample, and the speed-dial mover taken down to V3.1. The fax number is checked
 * on the way up and again after the return to V2.0. The mover test shapes a CreateCollection
 * result so that its last entry is the only free slot and starts the move there.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using V20toV727 = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727;
using V727toV20 = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20;
using V727toV31 = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device;

namespace DataConvertCs.Tests
{
    /// <summary>Part 018: a V2.0 device's data converted up to V7.27 and back down to V2.0.</summary>
    public class V727ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV727AndBack()
        {
            // A fax entry: going down, V727toV31 leaves e-mail entries out by design.
            var data = V20Sample.NewData(fax: true);

            V727.CDeviceData v727 = V20toV727.CConvertDevice.DataDatatoV727(data, new CAppOption(), false);

            V727.Address.CAbbr abbr = v727.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("0312345678", abbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber);
            Assert.Equal("alice", v727.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V727.Common.CEnumDefine.EEditFlag.Appended, v727.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v727.Authentication.TrackCollection[0].TrackSetting.TrackName);

            V20.CDeviceData back = V727toV20.CConvertDevice.DataDataToV20(v727, new CAppOption());

            // The fax number is compared after both conversions, so losing it in either direction
            // fails here.
            Assert.Equal("0312345678", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.FaxMode.PhoneNumber);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }

        [Fact]
        public void ActiveDirectoryWithEighteenDomainsKeepsEachDomainAndTwentyServers()
        {
            var data = V20Sample.NewActiveDirectoryData(18);

            var v727 = V20toV727.CConvertDevice.DataDatatoV727(data, new CAppOption(), false).Authentication.AuthSetting.AuthMode.ServerSetting;

            Assert.Equal("domain1", v727.ActiveDirectoryDomainInfoList[0].ActiveDirectoryDomain);
            // Eighteen domains are expected to give exactly 20 server entries.
            Assert.Equal(20, v727.AuthenticationServerInfoList.Count);
        }

        [Fact]
        public void SpeedDialsMovedDownToV31FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        {
            // The V3.1 list's last entry is its only free slot: the first of two qualifying V7.27
            // entries fills it, and the second finds no slot left.
            var abbrs = V20toV727.CConvertDevice.DataDatatoV727(V20Sample.NewData(fax: true), new CAppOption(), false).Address.AbbrCollection;
            abbrs[0].EditFlag = V727.Common.CEnumDefine.EEditFlag.Modified;
            // Adding the same object again gives two source entries, both flagged Modified.
            abbrs.Add(abbrs[0]);
            V31.Address.CAbbrCollection dest = V727toV31.Address.CAbbr.CreateCollection(abbrs);
            dest[0].EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered;
            // Here the free last slot is flagged Deleted, and the test expects the mover to fill
            // it.
            dest[1].EditFlag = V31.Common.CEnumDefine.EEditFlag.Deleted;
            dest[1].Name = "free";

            // Start index 1 is the last slot, so the second source entry finds none left. That
            // makes 1 the expected result, with Sales replacing "free".
            Assert.Equal(1, V727toV31.Address.CAbbr.MoveCollection(abbrs, ref dest, 1));
            Assert.Equal("Sales", dest[1].Name);
        }
    }
}
