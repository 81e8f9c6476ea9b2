/*
 * Exercises the V7.19 converters. It covers the V2.0 round trip, a V3.0 server list padded to 20,
 * and one V7.19 fax entry on Line4 taken down to five older versions. It also runs the V3.4 track
 * mover against a list built from converted data. The fax test passes the same V7.19 object to all
 * five down-converters, so each later call sees Auto on Line4 only if no earlier call changed it.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using V20toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719;
using V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device;
using V34toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719;
using V719toV20 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20;

namespace DataConvertCs.Tests
{
    /// <summary>Part 016: a V2.0 device's data converted up to V7.19 and back down to V2.0.</summary>
    public class V719ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV719AndBack()
        {
            var data = V20Sample.NewData();

            V719.CDeviceData v719 = V20toV719.CConvertDevice.DataDatatoV719(data, new CAppOption(), false);

            V719.Address.CAbbr abbr = v719.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", v719.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V719.Common.CEnumDefine.EEditFlag.Appended, v719.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v719.Authentication.TrackCollection[0].TrackSetting.TrackName);

            V20.CDeviceData back = V719toV20.CConvertDevice.DataDataToV20(v719, new CAppOption());

            Assert.Equal("sales@example.com", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            // "10" is V20Sample's TrackID, so it has to survive both the V7.19 conversion and the
            // return to V2.0.
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }

        [Fact]
        public void V30ServerListWithEighteenDomainsIsPaddedToTwenty()
        {
            var data = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData();
            data.Authentication.AuthSetting.AuthMode.AuthType = "Server";
            data.Authentication.AuthSetting.AuthMode.ServerSetting.ServerType = "ActiveDirectory";
            // The domains carry Indices 2 to 19 and no names. That gives 18 domains, and only the
            // server list is under test.
            for (int i = 2; i <= 19; i++)
            {
                var domain = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                domain.Index = i.ToString();
                data.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(domain);
            }

            // This device-level V3.0 entry point takes the same CAppOption and false flag as the
            // V2.0 one.
            V719.CDeviceData v719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.CConvertDevice.DataDatatoV719(data, new CAppOption(), false);

            var servers = v719.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList;
            // With 18 domains the list is expected to hold exactly 20 entries, the last with Index
            // "20".
            Assert.Equal(20, servers.Count);
            Assert.Equal("20", servers[19].Index);
        }

        [Fact]
        public void V719FaxOnLine4WithAutoGoesDownWithoutLine4()
        {
            // The fax sample gives the entry a fax configuration. Its CommLine is then set to Auto
            // on Line4 on the V7.19 object itself.
            V719.CDeviceData v719 = V20toV719.CConvertDevice.DataDatatoV719(V20Sample.NewData(fax: true), new CAppOption(), false);
            var commLine = v719.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine;
            commLine.IsAutoInfo = true;
            commLine.Line = "Line4";

            // V3.x keeps "no line" as Auto on Line1, the later versions as Auto on None.
            var v31 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.CConvertDevice.DataDataToV31(v719, new CAppOption());
            // V3.1 and V3.2 are both expected to turn the Line4 entry into Line1.
            Assert.Equal("Line1", v31.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine.Line);
            var v32 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.CConvertDevice.DataDataToV32(v719, new CAppOption());
            Assert.Equal("Line1", v32.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine.Line);
            var v42 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.CConvertDevice.DataDataToV42(v719, new CAppOption());
            // From V4.2 on, the same entry is expected to come out as None.
            Assert.Equal("None", v42.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine.Line);
            var v422 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.CConvertDevice.DataDataToV422(v719, new CAppOption());
            Assert.Equal("None", v422.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine.Line);
            // The V5.0 converter takes a third argument, passed false here as in the upward calls.
            var v50 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.CConvertDevice.DataDataToV50(v719, new CAppOption(), false);
            Assert.Equal("None", v50.Address.AbbrCollection[0].FaxConfiguration.FaxCommonMode.CommLine.Line);
        }

        [Fact]
        public void V34TracksMovedUpToV719StopWhenTheSlotsRunOut()
        {
            // Two V3.4 tracks to move, one free slot (the second entry) in the V7.19 list.
            var v34Tracks = new V34.UserAuth.CTrackInfoCollection();
            // Both tracks are flagged Appended and carry only a name, with no TrackID.
            foreach (string name in new[] { "Sales", "Support" })
            {
                var track = new V34.UserAuth.CTrackInfo { EditFlag = V34.Common.CEnumDefine.EEditFlag.Appended };
                track.TrackSetting.TrackName = name;
                v34Tracks.Add(track);
            }
            // The destination is the track list of a converted V20Sample, so its first entry is
            // the Accounting track.
            var tracks = V20toV719.CConvertDevice.DataDatatoV719(V20Sample.NewData(), new CAppOption(), false).Authentication.TrackCollection;
            // The appended Copy is flagged Registered to serve as the free slot. The assertion on
            // tracks[0] later checks that the Accounting entry was left alone.
            tracks.Add(tracks[0].Copy());
            tracks[1].EditFlag = V719.Common.CEnumDefine.EEditFlag.Registered;

            // Start index 0 is passed, yet Sales is expected at position 1 with Accounting
            // unchanged at 0. The expected 1 means Support found no slot.
            Assert.Equal(1, V34toV719.UserAuth.CTrack.MoveCollection(v34Tracks, ref tracks, 0));
            Assert.Equal("Accounting", tracks[0].TrackSetting.TrackName);
            Assert.Equal("Sales", tracks[1].TrackSetting.TrackName);
        }
    }
}
