using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using V20toV716 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716;
using V716toV20 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20;

namespace DataConvertCs.Tests
{
    /// <summary>Part 015: a V2.0 device's data converted up to V7.16 and back down to V2.0.</summary>
    public class V716ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV716AndBack()
        {
            var data = V20Sample.NewData();

            V716.CDeviceData v716 = V20toV716.CConvertDevice.DataDatatoV716(data, new CAppOption(), false);

            V716.Address.CAbbr abbr = v716.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", v716.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V716.Common.CEnumDefine.EEditFlag.Appended, v716.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v716.Authentication.TrackCollection[0].TrackSetting.TrackName);

            V20.CDeviceData back = V716toV20.CConvertDevice.DataDataToV20(v716, new CAppOption());

            Assert.Equal("sales@example.com", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }
    }
}
