using V20 = DRADEVIO.bt.psa.v2.DataObject.Device;

namespace DataConvertCs.Tests
{
    /// <summary>The V2.0 device data that the up-and-down conversions start from.</summary>
    internal static class V20Sample
    {
        /// <summary>
        /// One entry (e-mail to sales@example.com, or with fax a fax to 0312345678), user alice
        /// (AuthNo 1, Appended) and track 10 "Accounting".
        /// </summary>
        public static V20.CDeviceData NewData(bool fax = false)
        {
            var data = new V20.CDeviceData();
            var entry = new V20.Address.CAbbr();
            entry.AbbrNo = "0001";
            entry.Name = "Sales";
            entry.EditFlag = V20.Common.CEnumDefine.EEditFlag.Registered;
            if (fax)
            {
                entry.SendConfiguration.AddressInfo.SendMode = "Fax";
                entry.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = "0312345678";
            }
            else
            {
                entry.SendConfiguration.AddressInfo.SendMode = "Email";
                entry.SendConfiguration.AddressInfo.EmailMode.ToInfo = "sales@example.com";
            }
            data.Address.AbbrCollection.Add(entry);
            var user = new V20.UserAuth.CUserInfo();
            user.AuthUserSetting.UserName = "alice";
            user.AuthUserSetting.AuthNo = "1";
            user.EditFlag = V20.Common.CEnumDefine.EEditFlag.Appended;
            data.Authentication.UserCollection.Add(user);
            var track = new V20.UserAuth.CTrackInfo();
            track.TrackSetting.TrackID = "10";
            track.TrackSetting.TrackName = "Accounting";
            data.Authentication.TrackCollection.Add(track);
            return data;
        }

        /// <summary>
        /// NewData with server authentication against Active Directory and the given number of
        /// domains ("domain1" with Index "2", "domain2" with Index "3", ...).
        /// </summary>
        public static V20.CDeviceData NewActiveDirectoryData(int domains)
        {
            var data = NewData();
            data.Authentication.AuthSetting.AuthMode.AuthType = "Server";
            var server = data.Authentication.AuthSetting.AuthMode.ServerSetting;
            server.ServerType = "ActiveDirectory";
            for (int i = 1; i <= domains; i++)
            {
                var domain = new V20.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                domain.Index = (i + 1).ToString();
                domain.ActiveDirectoryDomain = "domain" + i;
                server.ActiveDirectoryDomainInfoList.Add(domain);
            }
            return data;
        }
    }
}
