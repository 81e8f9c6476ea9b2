using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.Common;
using CAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// <para>ユーザー認証機能</para>
    /// <para>認証情報に関するクラス群を定義します。</para>
    /// </summary>
    /// <remarks>
    /// <para>クラス構成（2020/5/23 現在）</para>
    /// <para>[CTrack]　アプリ制御登録情報クラス</para>
    /// <para>[CTrackInfo]　アプリ制御登録情報</para>
    /// <para>[CTrackInfoCollection]　アプリ制御登録情報コレクションクラス</para>
    /// <para>[CAuthSetting]　認証制御機能クラス</para>
    /// <para>[CUserAuthSetting]　ユーザー認証機能クラス</para>
    /// <para>[CUserInfo]　ユーザー情報クラス</para>
    /// <para>[CUserInfoCollection]　ユーザー情報コレクションクラス</para>
    /// <para>[CAuthUserSetting]　ユーザー認証機能クラス</para>
    /// <para>[CExternalCounterUserSetting]　外部課金装置ユーザー認証機能クラス</para>
    /// <para>[CIcCardUserSetting]　ICカードユーザー認証機能クラス</para>
    /// <para>[CBluetoothUserSetting]　Bluetoothユーザー認証機能クラス</para>
    /// <para>[CEditIdUserSetting]　編集部ID認証機能クラス</para>
    /// <para>[CPIDUserSetting]　PID認証機能クラス</para>
    /// <para>[CExternalSystemSetting]　外部システム連携機能クラス</para>
    /// <para></para>
    /// <para>構成変更履歴（20200409 変更）</para>
    /// <para>追加　CAuthUserSetting　ユーザー認証機能クラス</para>
    /// <para>追加　CExternalCounterUserSetting　外部課金装置ユーザー認証機能クラス</para>
    /// <para>追加　CIcCardUserSetting　ICカードユーザー認証機能クラス</para>
    /// <para>追加　CBluetoothUserSetting　Bluetoothユーザー認証機能クラス</para>
    /// <para>追加　CEditIdUserSetting　編集部ID認証機能クラス</para>
    /// <para>追加　CPIDUserSetting　PID認証機能クラス</para>
    /// <para>追加　CExternalSystemSetting　外部システム連携機能クラス</para>
    /// <para>追加　CUserInfoCollection　ユーザー認証設定のコレクションクラス</para>
    /// </remarks>
    public class CUser
    {
        /// <summary>
        /// 機能一覧を受け取り、上書きする
        /// </summary>
        /// <param name="sourceList">旧のオブジェクト</param>
        /// <param name="oAppOption">オプション</param>
        public static void UpdateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Every user is updated in place. No items are added or removed, so enumeration stays
            // valid, and an empty collection leaves nothing to change.
            foreach (CUserInfo item in sourceList)
            {
                // The bulk option is read for each item, and the same BlackOnly rule applies to
                // every user.
                UpdateUser(item, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// ユーザー情報クラスを更新
        /// </summary>
        /// <param name="target">更新対象</param>
        /// <param name="bBlackToAll">flase:BlackOnlyをOffに変更、True:BlackOnlyをAllに変更</param>
        public static void UpdateUser(CUserInfo target, bool bBlackToAll)
        {
            // Only the three V711 "2" limits are converted. With bBlackToAll true a BlackOnly copy
            // limit becomes All; with false it becomes Off. A null limit becomes an empty string,
            // and AuthUserSetting.FunctionLimit must be non-null.
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }

    }
}
