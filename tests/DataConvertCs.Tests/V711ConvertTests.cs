using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using V20toV711 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711;
using V711toV20 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20;

namespace DataConvertCs.Tests
{
    /// <summary>Part 014: a V2.0 device's data converted up to V7.11 and back down to V2.0.</summary>
    public class V711ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV711AndBack()
        {
            var data = V20Sample.NewData();

            V711.CDeviceData v711 = V20toV711.CConvertDevice.DataDatatoV711(data, new CAppOption(), false);

            V711.Address.CAbbr abbr = v711.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", v711.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V711.Common.CEnumDefine.EEditFlag.Appended, v711.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v711.Authentication.TrackCollection[0].TrackSetting.TrackName);

            V20.CDeviceData back = V711toV20.CConvertDevice.DataDataToV20(v711, new CAppOption());

            Assert.Equal("sales@example.com", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }
    }
}
