using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using V20toV727 = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727;
using V727toV20 = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20;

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
            Assert.Equal(20, v727.AuthenticationServerInfoList.Count);
        }
    }
}
