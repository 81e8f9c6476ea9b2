/*
 * Converts V727 user authentication settings, and individual domain info entries, to the V20 model
 * through the V727-to-V30, V30-to-V23 and V23-to-V20 CAuthSetting converters. ConvertItem carries
 * the IsNeedTrack flag into the chain and gives each stage a destination slot; ConvertList chains
 * the three stages with no destination.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V7XX = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.UserAuth
{
    /// <summary>
    /// ユーザー認証設定情報クラス
    /// </summary>
    public class CAuthSetting
    {
        #region ConvertItem
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.CAuthSettingから
        /// DataObjectV20.Device.UserAuth.CAuthSettingに変換する
        ///　-「アカウントトラック機能」設定値を集計し「利用する」or「利用しない」を設定する-
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.CAuthSetting</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.CAuthSetting</param>
        /// <param name="IsNeedTrack">アカウントトラック機能」設定値を集計し「利用する」or「利用しない」を判定が必要か</param>
        /// <returns>変換したDataObjectV20.Device.UserAuth.CAuthSetting</returns>
        public static V2.CAuthSetting ConvertItem(V7XX.CAuthSetting source, ref V2.CAuthSetting dest, bool IsNeedTrack)
        {
            // v3 and v2 are null by-ref slots for the first and middle stages; after the call they
            // are not read, and the data moves on only through the return values.
            V23.CAuthSetting  v2 = null;
            V30.CAuthSetting  v3 = null;

            // IsNeedTrack reaches only the V727-to-V30 stage, so any account-track aggregation it
            // controls is decided there; the later stages receive only that stage's result.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CAuthSetting.ConvertItem(source, ref v3, IsNeedTrack), ref v2), ref dest);
        }
        #endregion
        #region ConvertList
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo から DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoに変換する
        /// </summary>
        /// <param name="source">入力元である DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        /// <returns>変換した DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</returns>
        public static V2.Parameter.CActiveDirectoryDomainInfo ConvertList(V7XX.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Despite its name, this converts a single domain info object through the three stages
            // and returns a new V20 object.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CAuthSetting.ConvertList(source)));
        }
        #endregion
    }
}
