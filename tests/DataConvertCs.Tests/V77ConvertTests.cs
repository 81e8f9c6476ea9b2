/*
 * Exercises the V7.7 converters. It runs the V2.0 round trip, then the V4.0 track and user movers
 * side by side against matching two-entry destination lists. Both movers get the same start index
 * and the same slot flags. A difference in how tracks and users are placed therefore shows up as
 * one assertion failing and not the other.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using V77 = DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using V20toV77 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77;
using V40toV77 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V40toV77;
using V77toV20 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20;

namespace DataConvertCs.Tests
{
    /// <summary>Part 019: a V2.0 device's data converted up to V7.7 and back down to V2.0.</summary>
    public class V77ConvertTests
    {
        [Fact]
        public void V20DataGoesUpToV77AndBack()
        {
            var data = V20Sample.NewData();

            V77.CDeviceData v77 = V20toV77.CConvertDevice.DataDatatoV77(data, new CAppOption(), false);

            V77.Address.CAbbr abbr = v77.Address.AbbrCollection[0];
            Assert.Equal("Sales", abbr.Name);
            Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", v77.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal(V77.Common.CEnumDefine.EEditFlag.Appended, v77.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v77.Authentication.TrackCollection[0].TrackSetting.TrackName);

            V20.CDeviceData back = V77toV20.CConvertDevice.DataDataToV20(v77, new CAppOption());

            Assert.Equal("sales@example.com", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.EmailMode.ToInfo);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            // "10" is V20Sample's TrackID, so it must survive V7.7 in both directions.
            Assert.Equal("10", back.Authentication.TrackCollection[0].TrackSetting.TrackID);
        }

        [Fact]
        public void TracksAndUsersMovedFromV40FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        {
            var tracks = new V40.UserAuth.CTrackInfoCollection();
            var users = new V40.UserAuth.CUserInfoCollection();
            // Each name is used for both a track and a user, all flagged Appended, so the two
            // lists are parallel.
            foreach (string name in new[] { "first", "second" })
            {
                var track = new V40.UserAuth.CTrackInfo();
                track.TrackSetting.TrackName = name;
                track.EditFlag = V40.Common.CEnumDefine.EEditFlag.Appended;
                tracks.Add(track);
                var user = new V40.UserAuth.CUserInfo();
                user.AuthUserSetting.UserName = name;
                user.EditFlag = V40.Common.CEnumDefine.EEditFlag.Appended;
                users.Add(user);
            }
            var destTracks = new V77.UserAuth.CTrackInfoCollection();
            var destUsers = new V77.UserAuth.CUserInfoCollection();
            // Slot 0 is Registered and slot 1 Modified, and start index 1 puts both movers on the
            // last slot.
            foreach (var flag in new[] { V77.Common.CEnumDefine.EEditFlag.Registered, V77.Common.CEnumDefine.EEditFlag.Modified })
            {
                destTracks.Add(new V77.UserAuth.CTrackInfo { EditFlag = flag });
                destUsers.Add(new V77.UserAuth.CUserInfo { EditFlag = flag });
            }

            Assert.Equal(1, V40toV77.UserAuth.CTrack.MoveCollection(tracks, ref destTracks, 1));
            // The user mover takes a CAppOption that the track mover does not.
            Assert.Equal(1, V40toV77.UserAuth.CUser.MoveCollection(users, ref destUsers, 1, new CAppOption()));

            // "first" in slot 1 shows that the first source entry took the only slot and "second"
            // was not placed.
            Assert.Equal("first", destTracks[1].TrackSetting.TrackName);
            Assert.Equal("first", destUsers[1].AuthUserSetting.UserName);
        }
    }
}
