/*
 * Keeps one user's authentication entry as 18 text fields for XML serialization, covering name,
 * address, password, account track, card and biometric data, box and server details. Copy returns
 * a new instance holding the same text. Equals checks every field in declaration order and returns
 * false at the first difference.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// 公開ユーザ. The text settings of V69's class; its counters, limits and patterns are left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CAuthUserSetting
    {
        /// <summary>
        /// All values are text, with no parsing or range check here. For example, NumberOfBox stays
        /// a string, and "1" and "01" count as different.
        /// </summary>
        public string AuthNo = "";
        public string UserType = "";
        public string Address = "";
        public string UserName = "";
        public string OverWritePassword = "";
        public string Password = "";
        public string TargetTrackType = "";
        public string TrackID = "";
        public string TrackName = "";
        public string CardAuthData = "";
        public string BiometricAuthData = "";
        public string BiometricAuthData2 = "";
        public string NumberOfBox = "";
        public string ServerName = "";
        public string SynchronizedTrack = "";
        public string IconID = "";
        public string AccountStop = "";
        public string BoxOperation = "";

        /// <summary>
        /// Every field is an immutable string, so copying field by field gives a fully independent
        /// instance. A new field must also be added here and in Equals.
        /// </summary>
        public CAuthUserSetting Copy()
        {
            CAuthUserSetting objNew = new CAuthUserSetting();
            objNew.AuthNo = AuthNo;
            objNew.UserType = UserType;
            objNew.Address = Address;
            objNew.UserName = UserName;
            objNew.OverWritePassword = OverWritePassword;
            objNew.Password = Password;
            objNew.TargetTrackType = TargetTrackType;
            objNew.TrackID = TrackID;
            objNew.TrackName = TrackName;
            objNew.CardAuthData = CardAuthData;
            objNew.BiometricAuthData = BiometricAuthData;
            objNew.BiometricAuthData2 = BiometricAuthData2;
            objNew.NumberOfBox = NumberOfBox;
            objNew.ServerName = ServerName;
            objNew.SynchronizedTrack = SynchronizedTrack;
            objNew.IconID = IconID;
            objNew.AccountStop = AccountStop;
            objNew.BoxOperation = BoxOperation;
            return objNew;
        }

        /// <summary>
        /// The comparison is ordinal and case-sensitive, and two null fields count as equal.
        /// objInfo itself must not be null, because its fields are read without a check.
        /// </summary>
        public bool Equals(CAuthUserSetting objInfo)
        {
            if (!string.Equals(AuthNo, objInfo.AuthNo)) return false;
            if (!string.Equals(UserType, objInfo.UserType)) return false;
            if (!string.Equals(Address, objInfo.Address)) return false;
            if (!string.Equals(UserName, objInfo.UserName)) return false;
            if (!string.Equals(OverWritePassword, objInfo.OverWritePassword)) return false;
            // Password takes part too, so two entries that differ only in password are not equal.
            if (!string.Equals(Password, objInfo.Password)) return false;
            if (!string.Equals(TargetTrackType, objInfo.TargetTrackType)) return false;
            if (!string.Equals(TrackID, objInfo.TrackID)) return false;
            if (!string.Equals(TrackName, objInfo.TrackName)) return false;
            if (!string.Equals(CardAuthData, objInfo.CardAuthData)) return false;
            if (!string.Equals(BiometricAuthData, objInfo.BiometricAuthData)) return false;
            if (!string.Equals(BiometricAuthData2, objInfo.BiometricAuthData2)) return false;
            if (!string.Equals(NumberOfBox, objInfo.NumberOfBox)) return false;
            if (!string.Equals(ServerName, objInfo.ServerName)) return false;
            if (!string.Equals(SynchronizedTrack, objInfo.SynchronizedTrack)) return false;
            if (!string.Equals(IconID, objInfo.IconID)) return false;
            if (!string.Equals(AccountStop, objInfo.AccountStop)) return false;
            if (!string.Equals(BoxOperation, objInfo.BoxOperation)) return false;
            return true;
        }
    }
}
