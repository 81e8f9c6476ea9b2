// CUser.cs

using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DA711toV30 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.UserAuth;
using TR30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23.UserAuth
{
    using v4 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using v3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
    /// <summary>
    /// CConvertUser
    /// ユーザー情報をV23型に変換する
    /// </summary>
    public class CUser
    {
        #region (処理)ユーザー
        public static CUserInfoCollection CreateCollection(v4.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // oAppOption is used only in the V7.11 to V3.0 step. The V3.0 to V2.3 collection
            // conversion takes just the intermediate list.
            return (TR30toV23.CUser.CreateCollection(DA711toV30.CUser.CreateCollection(sourceList,oAppOption)));
        }
        public static int MoveCollection(v4.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // A new V3.0 user list is built first. Its items are then moved into destList from
            // intStartIndex, and the count or index returned by the V2.3 converter is passed
            // through.
            return (TR30toV23.CUser.MoveCollection(DA711toV30.CUser.CreateCollection(sourceList,oAppOption), ref destList, intStartIndex));
        }

        public static CUserInfo ConvertItem(v4.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // The first stage gets null as its destination, so it creates a new V3.0 user. dest is
            // passed by value, so a replacement object is not visible through the caller's
            // variable.
            return (TR30toV23.CUser.ConvertItem(DA711toV30.CUser.ConvertItem(source,null,oAppOption),dest));
        }

        public static CAuthUserSetting ConvertAuthUserSetting(v4.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // The intermediate auth-user setting starts as null and is created by the first stage.
            v3.Parameter.CAuthUserSetting oTmpAuthUserSetting = null;
            // The app options reach only the V7.11 to V3.0 conversion. dest is passed by ref to
            // the V2.3 step.
            return (TR30toV23.CUser.ConvertAuthUserSetting(DA711toV30.CUser.ConvertAuthUserSetting(source, ref oTmpAuthUserSetting, oAppOption),ref dest));
        }
        public static CTypeCounter ConvertTypeCounter(v4.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            v3.Parameter.CTypeCounter oTmpTypeCounter = null;
            // This uses the user-side converters for type counters, not the track-side ones, even
            // though both take the same counter types.
            return (TR30toV23.CUser.ConvertTypeCounter(DA711toV30.CUser.ConvertTypeCounter(source, ref oTmpTypeCounter),ref dest));
        }

        public static CSizeCounter ConvertSizeCounter(v4.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            v3.Parameter.CSizeCounter oTmpSizeCounter = null;
            // This is the same two-stage size-counter route through the user converters; the V3.0
            // intermediate is dropped after use.
            return (TR30toV23.CUser.ConvertSizeCounter(DA711toV30.CUser.ConvertSizeCounter(source, ref oTmpSizeCounter),ref dest));
        }
        #endregion
    }
}
