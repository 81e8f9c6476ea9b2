/*
 * Exercises the V7.9 converters from several directions. It covers V3.0 data up and back, V7.7
 * data with a program key and a user, and the V3.0-to-V7.9 movers for speed dials, users and
 * tracks. It also covers the V7.9-to-V3.0 track mover, a null CAppOption on the way down, and the
 * V6.0 track function limit. NewV30Data builds a fresh V3.0 starting point on each call, so edits
 * in one test never reach another. The mover tests pass the index of the last destination slot as
 * the start, so an expected return of 1 shows the second source entry found no room.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Xunit;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using V77 = DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using V30toV79 = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79;
using V77toV79 = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V77toV79;
using V79toV30 = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30;

namespace DataConvertCs.Tests
{
    /// <summary>Part 020: device data up to V7.9 through the CConvertDevice entries, and V7.9 data back down.</summary>
    public class V79ConvertTests
    {
        /// <summary>A V3.0 device: one fax entry, one user, one track.</summary>
        private static V30.CDeviceData NewV30Data()
        {
            var data = new V30.CDeviceData();
            var fax = new V30.Address.CAbbr();
            fax.AbbrNo = "0001";
            fax.Name = "Office fax";
            fax.EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered;
            fax.SendConfiguration.AddressInfo.SendMode = "Fax";
            fax.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "0123456789";
            data.Address.AbbrCollection.Add(fax);
            var user = new V30.UserAuth.CUserInfo();
            user.AuthUserSetting.UserName = "alice";
            user.AuthUserSetting.AuthNo = "1";
            // A password is set so the upward test can check that it is carried into V7.9.
            user.AuthUserSetting.Password = "alice-pw";
            user.EditFlag = V30.Common.CEnumDefine.EEditFlag.Appended;
            data.Authentication.UserCollection.Add(user);
            var track = new V30.UserAuth.CTrackInfo();
            track.TrackSetting.TrackID = "10";
            track.TrackSetting.TrackName = "Accounting";
            // The track is Modified while the user is Appended, so two different flags go through
            // the conversion.
            track.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified;
            data.Authentication.TrackCollection.Add(track);
            return data;
        }

        [Fact]
        public void V30DataGoesUpToV79AndBack()
        {
            var opt = new CAppOption();
            // The same CAppOption instance is reused for the trip back down.
            V79.CDeviceData v79Data = V30toV79.CConvertDevice.DataDatatoV79(NewV30Data(), opt, false);

            Assert.Equal("Office fax", v79Data.Address.AbbrCollection[0].Name);
            Assert.Equal("0123456789", v79Data.Address.AbbrCollection[0].SendConfiguration.AddressInfo.FaxMode.PhoneNumber);
            Assert.Equal("alice-pw", v79Data.Authentication.UserCollection[0].AuthUserSetting.Password);
            // EEditFlag is a separate type in each version, so Appended here means the V3.0 flag
            // was mapped to its V7.9 counterpart.
            Assert.Equal(V79.Common.CEnumDefine.EEditFlag.Appended, v79Data.Authentication.UserCollection[0].EditFlag);
            Assert.Equal("Accounting", v79Data.Authentication.TrackCollection[0].TrackSetting.TrackName);

            // Back in V3.0 only the fax number, user name and track name are compared, not the
            // password.
            V30.CDeviceData back = V79toV30.CConvertDevice.DataDataToV30(v79Data, opt);
            Assert.Equal("0123456789", back.Address.AbbrCollection[0].SendConfiguration.AddressInfo.FaxMode.PhoneNumber);
            Assert.Equal("alice", back.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("Accounting", back.Authentication.TrackCollection[0].TrackSetting.TrackName);
        }

        [Fact]
        public void V77DataWithAProgramKeyGoesUpToV79()
        {
            var data = new V77.CDeviceData();
            var key = new V77.Address.CProgramKey();
            // SetDefault fills the program key first, so the Appended flag is the one value the
            // test sets itself.
            key.SetDefault(true);
            key.EditFlag = V77.Common.CEnumDefine.EEditFlag.Appended;
            data.Address.ProgramKeyCollection.Add(key);
            var user = new V77.UserAuth.CUserInfo();
            // The user is reset to defaults before the name and password are set.
            user.SetDefault();
            user.AuthUserSetting.UserName = "bob";
            user.AuthUserSetting.Password = "bob-pw";
            data.Authentication.UserCollection.Add(user);

            // The program key goes through CTransferByReflection's field-to-field copy.
            V79.CDeviceData v79Data = V77toV79.CConvertDevice.DataDatatoV79(data, new CAppOption(), false);

            // Only the program key's flag is checked, since its other values are whatever
            // SetDefault put there.
            Assert.Equal(V79.Common.CEnumDefine.EEditFlag.Appended, v79Data.Address.ProgramKeyCollection[0].EditFlag);
            Assert.Equal("bob", v79Data.Authentication.UserCollection[0].AuthUserSetting.UserName);
            Assert.Equal("bob-pw", v79Data.Authentication.UserCollection[0].AuthUserSetting.Password);
        }

        [Fact]
        public void EntriesMovedFromV30ToV79FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        {
            // One free slot, the last one, and the start index on it; two source entries of each kind.
            var v30 = NewV30Data();
            var fax2 = new V30.Address.CAbbr();
            fax2.Name = "Second fax";
            fax2.EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered;
            fax2.SendConfiguration.AddressInfo.SendMode = "Fax";
            fax2.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "0987654321";
            v30.Address.AbbrCollection.Add(fax2);
            var user2 = new V30.UserAuth.CUserInfo();
            user2.AuthUserSetting.UserName = "carol";
            user2.EditFlag = V30.Common.CEnumDefine.EEditFlag.Appended;
            v30.Authentication.UserCollection.Add(user2);
            var track2 = new V30.UserAuth.CTrackInfo();
            track2.TrackSetting.TrackName = "Sales";
            track2.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified;
            // Each source list now holds two entries, with the NewV30Data entry first.
            v30.Authentication.TrackCollection.Add(track2);

            var abbrs = new V79.Address.CAbbrCollection();
            // Slot 0 keeps a new CAbbr's default flag and slot 1 is Modified. Users and tracks
            // below follow the same layout, with Appended on the user slot.
            abbrs.Add(new V79.Address.CAbbr());
            abbrs.Add(new V79.Address.CAbbr { EditFlag = V79.Common.CEnumDefine.EEditFlag.Modified });
            var users = new V79.UserAuth.CUserInfoCollection();
            users.Add(new V79.UserAuth.CUserInfo());
            users.Add(new V79.UserAuth.CUserInfo { EditFlag = V79.Common.CEnumDefine.EEditFlag.Appended });
            var tracks = new V79.UserAuth.CTrackInfoCollection();
            tracks.Add(new V79.UserAuth.CTrackInfo());
            tracks.Add(new V79.UserAuth.CTrackInfo { EditFlag = V79.Common.CEnumDefine.EEditFlag.Modified });

            // Start index 1 is the last slot, and Office fax, first in the source, is expected
            // there.
            Assert.Equal(1, V30toV79.Address.CAbbr.MoveCollection(v30.Address.AbbrCollection, ref abbrs, 1));
            Assert.Equal("Office fax", abbrs[1].Name);
            // The user mover also takes a CAppOption, and alice, the first user, is expected in
            // slot 1.
            Assert.Equal(1, V30toV79.UserAuth.CUser.MoveCollection(v30.Authentication.UserCollection, ref users, 1, new CAppOption()));
            Assert.Equal("alice", users[1].AuthUserSetting.UserName);
            // Accounting, the first track, is expected in the last slot, and the Sales track finds
            // no room.
            Assert.Equal(1, V30toV79.UserAuth.CTrack.MoveCollection(v30.Authentication.TrackCollection, ref tracks, 1));
            Assert.Equal("Accounting", tracks[1].TrackSetting.TrackName);
        }

        [Fact]
        public void TracksMovedDownToV30FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        {
            // A one-entry list whose only slot is flagged Modified.
            var dest = new V30.UserAuth.CTrackInfoCollection();
            var slot = new V30.UserAuth.CTrackInfo();
            slot.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified;
            dest.Add(slot);
            var source = new V79.UserAuth.CTrackInfoCollection();
            for (int i = 1; i <= 2; i++)
            {
                var track = new V79.UserAuth.CTrackInfo();
                track.TrackSetting.TrackID = i.ToString();
                track.TrackSetting.TrackName = "Track" + i;
                // These source tracks are flagged Registered, and one is still expected to move.
                track.EditFlag = V79.Common.CEnumDefine.EEditFlag.Registered;
                source.Add(track);
            }

            // The one slot is the last one: the first track fills it, the second has no slot left.
            Assert.Equal(1, V79toV30.UserAuth.CTrack.MoveCollection(source, ref dest, 0));
            Assert.Equal("Track1", dest[0].TrackSetting.TrackName);
        }

        [Fact]
        public void ConversionToV30WithoutAnAppOptionFailsInsteadOfDroppingTheUsers()
        {
            V79.CDeviceData v79Data = V30toV79.CConvertDevice.DataDatatoV79(NewV30Data(), new CAppOption(), false);

            // With null in place of the CAppOption the call is expected to throw. ThrowsAny
            // accepts any exception type, so the test does not fix which one.
            Assert.ThrowsAny<System.Exception>(() => V79toV30.CConvertDevice.DataDataToV30(v79Data, null));
        }

        [Fact]
        public void TrackFromV60KeepsTheFileDownloadPermissionApartFromTheUpload()
        {
            var source = new DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting();
            // Upload off and download on are opposite values, so the assertions show each flag
            // comes from its own source field.
            source.FunctionLimit.IsEnableFileUpload = false;
            source.FunctionLimit.IsEnableFileDownload = true;
            var dest = new V79.UserAuth.Parameter.CTrackSetting();

            // dest is created beforehand and passed by ref, and the third argument is false here.
            DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V60toV79.UserAuth.CTrack.ConvertTrackSetting(source, ref dest, false);

            Assert.False(dest.FunctionLimit.IsEnableFileUpload);
            Assert.True(dest.FunctionLimit.IsEnableFileDownload);
        }
    }
}
