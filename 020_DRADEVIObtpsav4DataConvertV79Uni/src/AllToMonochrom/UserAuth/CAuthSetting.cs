//DataObject参照
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
//PlugIn参照
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.AllToMonochrom.UserAuth
{
    #region クラス
    /// <summary>
    ///認証トラックコンバート処理
    /// </summary>
    public class CAuthSetting
    {

        #region パブリックメソッド

        /// <summary>
        /// 認証情報アイテムのコンバート処理
        /// </summary>
        /// <param name="source">認証情報（コンバート元）</param>
        /// <param name="oAppOption">Appオプション情報</param>
        public static void UpdateItem(DataObjectV79.Device.UserAuth.CAuthSetting source, CAppOption oAppOption)
        {
            //個人認証、公用パソコン認証の最大部数は、補正を行わない（ユニティー対応はOFF/ONが無いのでしない）

            //認証モードの場合限定機能設定
            //コピー
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy == "BlackOnly")
            {
                // A "BlackOnly" copy limit switches IsEnableCopy on, and the string itself is left
                // as it is. For any other value the flag keeps what it held, so this step never
                // turns a flag off.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
            }
            //プリント
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint == "BlackOnly")
            {
                // The same rule applies to printing. Like the copy step, it does not consult the
                // App option's BlackOnly setting.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
            }
            //プリント送信
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend == "BlackOnly")
            {
                // The same rule applies to print-send. The three authentication-mode checks are
                // independent of each other, so any mix of the three flags may end up set.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
            }

            //共通モードの場合は変換しない

            //認証なしプリント(True/Flase)
            if (source.CommonMode.NoAuthPrintOn == "BlackOnly")
            {
                // In common mode only the no-auth print value is checked. The public-user limits
                // below are handled differently: they are rewritten as strings through
                // ConvertFunctionLimitForMonochrom using
                // oAppOption.BulkFunctionConvertBluckOnlyIsTrue, so "BlackOnly" becomes "All" or
                // "Off" depending on that option.
                source.CommonMode.IsNoAuthPrintOn = true;
            }

            //認証なしプリント：未認証限定機能
            //コピー
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);

            //プリント
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);

            //プリント送信
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);

        }
        #endregion
    }
    #endregion

}
