/*
 * Exercises the V7.11 converters. A V2.0 sample goes up to V7.11 and back, a V4.0 Active Directory
 * setup goes up, and a V7.11 fax entry and tracks go down to V3.0. The round trip checks fields on
 * both sides, so a value lost in either direction fails the test. The MoveCollection test drives
 * the track mover directly with a hand-built destination list, so its return value and slot
 * placement are checked apart from the full device conversion.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using V20toV711 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711;
using V711toV20 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20;
using V40toV711 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711;
using V711toV30 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30;

namespace DataConvertCs.Tests
{
    /// <summary>Part 014: a V2.0 device's data converted up to V7.11 and back down to V2.0.</summary>
    public class V711ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV711AndBack()
        {
            var data = V20Sample.NewData();

            // Each version has its own EEditFlag enum type, so the Appended check below shows the
            // user's flag was mapped across versions.
            V711.CDeviceData v711 = V20toV711.CConvertDevice.DataDatatoV711(data, new CAppOption(), false);

            V711.Address.CAbbr abbr = v711.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", v711.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V711.Common.CEnumDefine.EEditFlag.Appended, v711.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v711.Authentication.TrackCollection[0].TrackSetting.TrackName);

            // Going back down, the track is checked by TrackID "10" rather than its name, so the
            // ID set in V20Sample must survive both conversions.
            V20.CDeviceData back = V711toV20.CConvertDevice.DataDataToV20(v711, new CAppOption());

            Assert.Equal("sales@example.com", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }

        [Fact]
        public void V40ActiveDirectoryDomainsGoUpToV711()
        {
            // Server authentication against Active Directory with 18 domains: each domain keeps
            // its own entry, and the server list (main entry, 18 domains) is padded to 20.
            var data = new V40.CDeviceData();
            data.Authentication.AuthSetting.AuthMode.AuthType = "Server";
            data.Authentication.AuthSetting.AuthMode.ServerSetting.ServerType = "ActiveDirectory";
            for (int i = 1; i <= 18; i++)
            {
                var domain = new V40.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Indices here run 1 to 18, while V20Sample's domains start at 2. The assertions
                // look only at domain names and the server list.
                domain.Index = i.ToString();
                domain.ActiveDirectoryDomain = "dom" + i + ".example";
                data.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(domain);
            }

            V711.CDeviceData v711 = V40toV711.CConvertDevice.DataDatatoV711(data, new CAppOption());

            var server = v711.Authentication.AuthSetting.AuthMode.ServerSetting;
            // Positions 0 and 17 are the first and last of the 18 domains, so both ends of the
            // list must keep their own names in order.
            Assert.Equal("dom1.example", server.ActiveDirectoryDomainInfoList[0].ActiveDirectoryDomain);
            Assert.Equal("dom18.example", server.ActiveDirectoryDomainInfoList[17].ActiveDirectoryDomain);
            Assert.Equal(20, server.AuthenticationServerInfoList.Count);
            // Index is a string, and the twentieth entry, at position 19, is expected to carry
            // "20".
            Assert.Equal("20", server.AuthenticationServerInfoList[19].Index);
        }

        [Fact]
        public void V711FaxEntryOnLine4GoesDownToV30AsOnLine3()
        {
            V711.CDeviceData v711 = V20toV711.CConvertDevice.DataDatatoV711(V20Sample.NewData(true), new CAppOption(), false);
            V711.Address.Parameter.CCommLine line = v711.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine;
            // The fax sample gives the entry a fax configuration. Its line is then forced to Auto
            // on Line4 directly on the V7.11 object before converting down.
            line.IsAutoInfo = true;
            line.Line = "Line4";

            V30.CDeviceData v30 = V711toV30.CConvertDevice.DataDataToV30(v711, new CAppOption());

            // Line3 and Line4 are unknown to V3.x and become "None", which V3.1 stores as Auto on Line1.
            Assert.Equal("Line1", v30.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine.Line);
        }

        [Fact]
        public void TracksMovedDownToV30FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        {
            var dest = new V30.UserAuth.CTrackInfoCollection();
            var slot = new V30.UserAuth.CTrackInfo();
            // The destination's single slot is flagged Modified, and the test expects the mover to
            // write over it.
            slot.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified;
            dest.Add(slot);
            var source = new V711.UserAuth.CTrackInfoCollection();
            for (int i = 1; i <= 2; i++)
            {
                var track = new V711.UserAuth.CTrackInfo();
                track.TrackSetting.TrackID = i.ToString();
                track.TrackSetting.TrackName = "Track" + i;
                track.EditFlag = V711.Common.CEnumDefine.EEditFlag.Appended;
                source.Add(track);
            }

            // The one slot is the last one: the first track fills it, the second has no slot left.
            Assert.Equal(1, V711toV30.UserAuth.CTrack.MoveCollection(source, ref dest, 0));
            // Track1 in slot 0 shows that the first Appended source track takes the slot and
            // Track2 is left out.
            Assert.Equal("Track1", dest[0].TrackSetting.TrackName);
        }
    }
}
