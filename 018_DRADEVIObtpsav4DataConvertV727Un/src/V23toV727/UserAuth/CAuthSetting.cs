/*
 * Converts Ver23 user-authentication settings into V727 by chaining two existing converters. Each
 * method first converts its source to the Ver30 model, then passes that intermediate object to the
 * matching V30toV727 method. ConvertItem also forwards the monochrome flag, and ConvertList does
 * the same for Active Directory domain info.
 */
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.UserAuth
{
    /// <summary>
    /// ユーザ認証設定を管理するクラスです。(ユニティ⇔ユニティ)
    /// </summary>
    public class CAuthSetting
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.UserAuth.CAuthSetting 
            ConvertItem(DataObjectV23.Device.UserAuth.CAuthSetting source, ref DataObject.Device.UserAuth.CAuthSetting dest, bool IsMonochrom)
        {
            // This local only serves as the ref target of the Ver23-to-Ver30 call; the value that
            // feeds the V727 step is that call's return value.
            DataObjectV30.Device.UserAuth.CAuthSetting t23toV30 = null;
            // dest is passed on by ref, so the V727 step can fill or replace the caller's object;
            // the method returns whatever that step returns.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CAuthSetting.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref t23toV30), ref dest, IsMonochrom);
        }

        public static  DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList(DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo t23toV30 = null;
            // Same two-step chain as ConvertItem, but no monochrome flag is involved.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CAuthSetting.ConvertList(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref t23toV30), ref dest);
        }

        #endregion
    }
}
