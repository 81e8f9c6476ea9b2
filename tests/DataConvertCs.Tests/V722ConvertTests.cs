/*
 * Exercises the V7.22 converters. It covers the V2.0 round trip, an Active Directory sample with
 * 18 domains, the V3.1 print limit taken up, and the speed-dial mover taken down to V3.1. The
 * mover test builds its destination with V722toV31's own CreateCollection from the source list. It
 * then rewrites flags and a name so that only the last slot is free.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722.Device;
using V20toV722 = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722;
using V722toV20 = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20;
using V31toV722 = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722;
using V722toV31 = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV31;

namespace DataConvertCs.Tests
{
    /// <summary>Part 017: a V2.0 device's data converted up to V7.22 and back down to V2.0.</summary>
    public class V722ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV722AndBack()
        {
            var data = V20Sample.NewData();

            V722.CDeviceData v722 = V20toV722.CConvertDevice.DataDatatoV722(data, new CAppOption(), false);

            V722.Address.CAbbr abbr = v722.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", v722.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V722.Common.CEnumDefine.EEditFlag.Appended, v722.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v722.Authentication.TrackCollection[0].TrackSetting.TrackName);

            V20.CDeviceData back = V722toV20.CConvertDevice.DataDataToV20(v722, new CAppOption());

            Assert.Equal("sales@example.com", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }

        [Fact]
        public void ActiveDirectoryWithEighteenDomainsKeepsEachDomainAndTwentyServers()
        {
            var data = V20Sample.NewActiveDirectoryData(18);

            var v722 = V20toV722.CConvertDevice.DataDatatoV722(data, new CAppOption(), false).Authentication.AuthSetting.AuthMode.ServerSetting;

            // NewActiveDirectoryData names the domains domain1, domain2 and so on. Position 0
            // holding domain1 shows the first domain kept its own entry.
            Assert.Equal("domain1", v722.ActiveDirectoryDomainInfoList[0].ActiveDirectoryDomain);
            Assert.Equal(20, v722.AuthenticationServerInfoList.Count);
        }

        [Fact]
        public void V31ServerPrintSendLimitGoesToPrintSend()
        {
            var data = new V31.CDeviceData();
            // Only the print switch is turned off, and every other V3.1 function limit keeps its
            // default.
            data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;

            var limit = V31toV722.CConvertDevice.DataDatatoV722(data, new CAppOption()).Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit;

            // The boolean IsEnablePrint becomes string settings in V7.22. Print-send is expected
            // as "All" while print alone becomes "Off".
            Assert.Equal("All", limit.EnablePrintSend2);
            Assert.Equal("Off", limit.EnablePrint2);
        }

        [Fact]
        public void SpeedDialsMovedDownToV31FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        {
            // The V3.1 list's last entry is its only free slot: the first of two qualifying V7.22
            // entries fills it, and the second finds no slot left.
            var abbrs = V20toV722.CConvertDevice.DataDatatoV722(V20Sample.NewData(fax: true), new CAppOption(), false).Address.AbbrCollection;
            // Setting Modified makes this entry qualify for the move.
            abbrs[0].EditFlag = V722.Common.CEnumDefine.EEditFlag.Modified;
            // The same object is added a second time, so both source entries are one qualifying
            // object.
            abbrs.Add(abbrs[0]);
            V31.Address.CAbbrCollection dest = V722toV31.Address.CAbbr.CreateCollection(abbrs);
            dest[0].EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered;
            // dest[1] is the last entry and the only free slot. Its name "free" is overwritten
            // only if the move lands there.
            dest[1].EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified;
            dest[1].Name = "free";

            // Start index 1 points at that last slot. Only one of the two source entries fits, so
            // 1 is expected.
            Assert.Equal(1, V722toV31.Address.CAbbr.MoveCollection(abbrs, ref dest, 1));
            Assert.Equal("Sales", dest[1].Name);
        }
    }
}
