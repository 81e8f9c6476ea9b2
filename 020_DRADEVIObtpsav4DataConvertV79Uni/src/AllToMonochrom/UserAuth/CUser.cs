//DataObject参照
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
//PlugIn参照
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.AllToMonochrom.UserAuth
{
    #region クラス
    /// <summary>
    ///認証ユーザ情報コンバート処理
    /// </summary>
    public class CUser
    {

        #region パブリックメソッド

        /// <summary>
        /// 認証ユーザ情報コレクションの一括変換処理
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="oAppOption">Appオプション情報</param>
        public static void UpdateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // Each user in the collection is changed in place and nothing is returned, so an empty
            // collection does nothing. Every user in one call is converted with the same option
            // value.
            foreach (CUserInfo objUser in sourceList)
            {
                // For each user, the copy, print and print-send limits of AuthUserSetting are
                // rewritten. For example, with the option true "BlackOnly" becomes "All", with it
                // false it becomes "Off", and a null becomes an empty string.
                UpdateUser(objUser, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// 認証ユーザ情報アイテムの一括変換処理
        /// </summary>
        /// <param name="target">アイテム</param>
        /// <param name="bBlackToAll">Appオプション情報</param>
        public static void UpdateUser(CUserInfo target, bool bBlackToAll)
        {
            //ユーザ単位設定の限定機能の正補正

            //ユーザ単位設定：ユーザー機能制限
            //コピー(黒のみはすべている)
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);

            //プリント
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);

            //プリント送信
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }

        #endregion
    }
    #endregion

}
