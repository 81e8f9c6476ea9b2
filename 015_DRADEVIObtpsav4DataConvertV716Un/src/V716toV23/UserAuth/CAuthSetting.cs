/*
 * Converts V716 authentication settings and Active Directory domain info to V23. Each method runs
 * the V716-to-V30 converter for its type and feeds the result to the V30-to-V23 converter. The
 * tracking flag reaches only the first hop, so its effect is settled before the V30-to-V23
 * conversion.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using _V716Param = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using _ADList = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo;

using _V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using _V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using _V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23.UserAuth
{
    using _V30CAuthSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting;
    /// <summary>
    /// クラス名：CAuthSetting
    /// クラス説明：DataObjectV716.CAuthSettingからDataObjectV23.CAuthSettingへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// メソッド名：ConvertItem
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="source">更新版 機器情報オブジェクトの認証オブジェクト(認証設定・ADリスト)</param>
        /// <param name="dest">移行前 機器情報オブジェクトの認証オブジェクト(認証設定)</param>
        /// <returns></returns>
        public static _V23.CAuthSetting ConvertItem(_V716.CAuthSetting source, ref _V23.CAuthSetting dest, bool IsNeedTrack)
        {
            // This starts null so the V716-to-V30 converter supplies the intermediate setting
            // through the ref argument; the caller's dest is not touched by this hop.
            _V30CAuthSetting v30 = null;
            _V30CAuthSetting v30Casted = V716toV30.UserAuth.CAuthSetting.ConvertItem(source, ref v30, IsNeedTrack);
            // The caller's dest goes by ref into the second hop, so an object assigned there is
            // both returned and left in the caller's variable.
            _V23.CAuthSetting v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v30Casted, ref dest);
            return v23;
        }

        /// <summary>
        /// メソッド名：ConvertList
        /// メソッド説明：更新版から更新版への変換を行う
        /// </summary>
        /// <param name="source">更新版 機器情報オブジェクトの認証オブジェクト(認証設定・ADリスト)</param>
        /// <returns></returns>
        public static _V23Param.CActiveDirectoryDomainInfo ConvertList(_V716Param.CActiveDirectoryDomainInfo source)
        {
            // The domain list conversion has no dest and no flag. Each hop returns its own result,
            // and only the V23 one is kept.
            _V30Param.CActiveDirectoryDomainInfo v30 = V716toV30.UserAuth.CAuthSetting.ConvertList(source);
            _V23Param.CActiveDirectoryDomainInfo v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v30);
            return v23;
        }
    }
}
