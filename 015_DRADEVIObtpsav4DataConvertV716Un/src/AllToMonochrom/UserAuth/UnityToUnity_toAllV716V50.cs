/*
 * Rewrites device user-authentication data in place so that colour-capable function limits become
 * monochrome values. CAuthSetting.UpdateItem sets boolean flags for the server and no-auth
 * settings, then converts the public-user limits. CTrack and CUser apply the same conversion to
 * each track or user entry. That conversion is CCommon.ConvertFunctionLimitForMonochrom, which
 * maps "BlackOnly" to "All" or "Off" depending on the app option flag. The update methods return
 * nothing, so callers see the changes on the objects they passed in, and a lazily built
 * ResourceManager accessor is also declared.
 */
#pragma warning restore 1591
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.AllToMonochrom.UserAuth
{

    /// <summary>
    /// CAuthSetting.cs クラスファイル
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// 項目更新
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        public static void UpdateItem(DataObjectV716.Device.UserAuth.CAuthSetting source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            //サーバーのコピー
            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy == "BlackOnly")
            {
                // Only an exact "BlackOnly" sets the boolean flag; the EnableCopy string itself is
                // left as it was, and any other value leaves IsEnableCopy untouched rather than
                // setting it false.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
            }
            //サーバーのプリント
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint == "BlackOnly")
            {
                // Same rule for printing: "BlackOnly" turns IsEnablePrint on and leaves
                // EnablePrint unchanged.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
            }
            //サーバーのスキャンして送信
            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend == "BlackOnly")
            {
                // Same rule for scan-and-send: only "BlackOnly" turns IsEnablePrintSend on.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
            }
            // The no-auth print setting follows the same pattern; the comparison is
            // case-sensitive, so "blackonly" would not set IsNoAuthPrintOn.
            if (source.CommonMode.NoAuthPrintOn == "BlackOnly")
            {
                source.CommonMode.IsNoAuthPrintOn = true;
            }
            // Unlike the server limits above, public-user limits are rewritten as strings. With
            // BulkFunctionConvertBluckOnlyIsTrue true, "BlackOnly" becomes "All"; with it false it
            // becomes "Off"; a null value becomes "".
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
        }
    }

    /// <summary>
    /// CTrack.cs クラスファイル
    /// </summary>
    public class CTrack
    {

        /// <summary>
        /// 部門情報リストを更新
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="oAppOption"></param>
        public static void UpdateCollection(DataObjectV716.Device.UserAuth.CTrackInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each track entry is handed to UpdateTrack with the same flag read from oAppOption;
            // an empty collection changes nothing.
            foreach (DataObjectV716.Device.UserAuth.CTrackInfo oItem in sourceList)
            {
                UpdateTrack(oItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }
        /// <summary>
        /// 部門情報を更新
        /// </summary>
        /// <param name="target"></param>
        /// <param name="bBlackToAll"></param>
        public static void UpdateTrack(DataObjectV716.Device.UserAuth.CTrackInfo target, bool bBlackToAll)
        {
            // The copy, print and scan-send limits are converted independently. Example with
            // bBlackToAll false: "BlackOnly" becomes "Off", "All" stays "All", and any
            // unrecognised string also becomes "Off".
            target.TrackSetting.FunctionLimit.EnableCopy2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrint2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }

    /// <summary>
    /// CUser.cs クラスファイル
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// ユーザー情報リストを更新
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="oAppOption"></param>
        public static void UpdateCollection(DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Each user entry goes through UpdateUser with the flag taken from oAppOption,
            // matching how CTrack handles its collection.
            foreach (DataObjectV716.Device.UserAuth.CUserInfo oItem in sourceList)
            {
                UpdateUser(oItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }
        /// <summary>
        /// ユーザー情報更新
        /// </summary>
        /// <param name="target"></param>
        /// <param name="bBlackToAll"></param>
        public static void UpdateUser(DataObjectV716.Device.UserAuth.CUserInfo target, bool bBlackToAll)
        {
            // Same three conversions as UpdateTrack, but applied to AuthUserSetting.FunctionLimit
            // of the user entry.
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = DataConvertV716.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }
}

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.AllToMonochrom.Common
{

    /// <summary>
    /// CCommon.cs クラスファイル
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Returns each of the four named flags as itself and any other value as Registered, so the
        /// result is always one of these four.
        /// </summary>
        public static DataObjectV716.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV716.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted;
            }
            return DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered;
        }
        /// <summary>
        /// 機能制限値変換Function
        /// </summary>
        /// <param name="source"></param>
        /// <param name="bBlackToAll"></param>
        /// <returns></returns>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            // Null yields an empty string, not "Off"; this is the only path that returns something
            // other than "All" or "Off".
            if (source == null)
            {
                return "";
            }
            // C# string switches compare case-sensitively, so a differently cased value falls
            // through to the default branch.
            switch (source)
            {
                case "All":
                    return source;
                case "BlackOnly":
                    // bBlackToAll decides whether a black-only permission is widened to full
                    // permission or withdrawn entirely.
                    if (bBlackToAll)
                    {
                        return "All";
                    }
                    else
                    {
                        return "Off";
                    }
                case "Off":
                    return source;
                // Any other value, including the empty string, is treated as disabled.
                default:
                    return "Off";
            }
        }
    }
}

namespace DRADEVIO.bt.psa.v4.My.Resources
{

    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して、自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal static class Resources
    {

        /// <summary>
        /// Stays null until the ResourceManager getter first runs, then holds that instance for
        /// later calls.
        /// </summary>
        private static global::System.Resources.ResourceManager resourceMan;

        /// <summary>
        /// Null until the Culture setter is assigned; it is only stored and returned here.
        /// </summary>
        private static global::System.Globalization.CultureInfo resourceCulture;

        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                // The instance is built on first access and reused afterwards.
                if ((resourceMan == null))
                {
                    // The base name must match the name of the embedded resources in the assembly
                    // that contains this class, or later lookups will find nothing.
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("DRADEVIO.bt.psa.v4.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        /// <summary>
        ///   このリソース クラスを使用して、すべての resource lookup に対する現在のスレッドの CurrentUICulture
        ///   プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture
        {
            get
            {
                return resourceCulture;
            }
            set
            {
                resourceCulture = value;
            }
        }
    }
}
