/*
 * Exercises the V7.16 converters. A V2.0 sample goes up and back down, and V3.1 and V4.0 server
 * authentication with 18 Active Directory domains goes up. The V4.0 case calls the
 * authentication-setting converter alone rather than the whole device conversion. This lets the
 * domain list and server list be checked without the rest of the device data.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using V20toV716 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716;
using V31toV716 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716;
using V40toV716 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716;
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

            // The V2.0 and V7.16 EEditFlag enums are distinct types, so the Appended assertion
            // below checks a mapping, not a plain copy.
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
            // TrackID is set only in V20Sample, so finding "10" here means it went up to V7.16 and
            // came back.
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }

        [Fact]
        public void V31ServerAuthWithEighteenDomainsGoesUpToV716()
        {
            var data = new V31.CDeviceData();
            var server = data.Authentication.AuthSetting.AuthMode.ServerSetting;
            data.Authentication.AuthSetting.AuthMode.AuthType = "Server";
            server.ServerType = "ActiveDirectory";
            for (int i = 1; i <= 18; i++)
            {
                var domain = new V31.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index is left unset on these domains, and the assertions look only at the
                // function limit and the server list length.
                domain.ActiveDirectoryDomain = "d" + i + ".example";
                server.ActiveDirectoryDomainInfoList.Add(domain);
            }

            V716.CDeviceData v716 = V31toV716.CConvertDevice.DataDatatoV716(data, new CAppOption());

            var serverV716 = v716.Authentication.AuthSetting.AuthMode.ServerSetting;
            // No function limit is set on the V3.1 source, so "All" is what the conversion
            // produces from a default V3.1 limit.
            Assert.Equal("All", serverV716.FunctionLimit.EnablePrintSend2);
            Assert.Equal(20, serverV716.AuthenticationServerInfoList.Count);
        }

        [Fact]
        public void V40ActiveDirectoryDomainsStaySeparateInV716()
        {
            var source = new V40.UserAuth.CAuthSetting();
            var server = source.AuthMode.ServerSetting;
            source.AuthMode.AuthType = "Server";
            server.ServerType = "ActiveDirectory";
            for (int i = 1; i <= 18; i++)
            {
                var domain = new V40.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                domain.ActiveDirectoryDomain = "d" + i + ".example";
                server.ActiveDirectoryDomainInfoList.Add(domain);
            }
            // dest starts null and is read right after the call, so the test depends on
            // ConvertItem assigning it through ref.
            V716.UserAuth.CAuthSetting dest = null;

            V40toV716.UserAuth.CAuthSetting.ConvertItem(source, ref dest);

            var serverV716 = dest.AuthMode.ServerSetting;
            // Positions 0 and 1 holding d1 and d2 show that the first two domains stay separate
            // entries, in source order.
            Assert.Equal("d1.example", serverV716.ActiveDirectoryDomainInfoList[0].ActiveDirectoryDomain);
            Assert.Equal("d2.example", serverV716.ActiveDirectoryDomainInfoList[1].ActiveDirectoryDomain);
            Assert.Equal(20, serverV716.AuthenticationServerInfoList.Count);
        }
    }
}
