/*
 * Converts user-authentication and admin settings from the v2 data model to the V50 model by
 * chaining three existing converters: V20toV23, then V23toV30, then V30toV50. Each method feeds
 * one step's result straight into the next, and the earlier steps get null or a null local as
 * their destination. Only the caller's dest or destList is handed to the final step. CUser also
 * passes the app option to that last step, and its item and setting converters then copy the
 * single source IsEnableOther value onto six V50 function-limit flags. CCommon.GetEditFlag ignores
 * its input and always reports Modified.
 */
#pragma warning restore 1591
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV50.UserAuth
{

    /// <summary>
    /// CTrack.cs クラスファイル
    /// </summary>
    public class CTrack
    {

        /// <summary>
        /// コレクションタイプ
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV50.Device.UserAuth.CTrackInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            DataObjectV50.Device.UserAuth.CTrackInfoCollection destList = null;
            // The order cannot change, because each converter accepts only the previous version's
            // types. v2 becomes V23, then V30, then V50, and the intermediate collections are not
            // kept.
            destList = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
            return destList;
        }

        /// <summary>
        /// コレクション移動処理
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV50.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two steps build V23 and V30 collections from sourceList. The int result
            // and any change to destList come from the V30toV50 MoveCollection, with intStartIndex
            // passed through unchanged.
            return DataConvertV716.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// CTrackInfo変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV50.Device.UserAuth.CTrackInfo ConvertItem(v2.DataObject.Device.UserAuth.CTrackInfo source, DataObjectV50.Device.UserAuth.CTrackInfo dest)
        {
            DataObjectV50.Device.UserAuth.CTrackInfo destItem = null;
            // Passing null as the destination lets the first two steps produce their own
            // intermediate items. Only the final step receives the caller's dest, and its return
            // value is returned here.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
            return destItem;
        }
        /// <summary>
        /// CTrackSetting変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV50.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // These locals start null and are passed by ref so the V23 and V30 steps can assign to
            // them; they are discarded when the method returns.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting destV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting destV30 = null;
            DataObjectV50.Device.UserAuth.Parameter.CTrackSetting destItem = null;
            // dest is passed by ref to the final step only, so whatever that step stores in it is
            // visible to the caller as well as being returned.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }

        /// <summary>
        /// CTypeCounter変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter destV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destV30 = null;
            DataObjectV50.Device.UserAuth.Parameter.CTypeCounter destItem = null;
            // Same three-step chain as ConvertTrackSetting, here for type counters, with the null
            // V23 and V30 locals as throwaway destinations.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }

        /// <summary>
        /// CSizeCounter変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter destV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destV30 = null;
            DataObjectV50.Device.UserAuth.Parameter.CSizeCounter destItem = null;
            // Same three-step chain for size counters; only the last step touches the caller's
            // dest.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }
    }

    /// <summary>
    /// CUser.cs クラスファイル
    /// </summary>
    public class CUser
    {

        /// <summary>
        /// コレクションタイプ
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV50.Device.UserAuth.CUserInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            DataObjectV50.Device.UserAuth.CUserInfoCollection destList = null;
            // oAppOption reaches only the V30toV50 step; the V20toV23 and V23toV30 collection
            // builders take no option.
            destList = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
            return destList;
        }

        /// <summary>
        /// コレクション移動処理
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV50.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // As with tracks, the first two steps create intermediate collections. The move into
            // destList, the start index and the app option apply only in the final step.
            return DataConvertV716.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// CUserInfo変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV50.Device.UserAuth.CUserInfo ConvertItem(v2.DataObject.Device.UserAuth.CUserInfo source, DataObjectV50.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV50.Device.UserAuth.CUserInfo destItem = null;
            // The lines below dereference destItem.AuthUserSetting.FunctionLimit directly, so a
            // null from the final step or a missing nested object would throw a
            // NullReferenceException here.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);
            // The single source IsEnableOther value is copied onto six V50 flags, overwriting
            // whatever the chained conversion set. If it is false, then address manual input, scan
            // to USB, mobile print, web browser, USB read and auth device all take that same
            // value.
            destItem.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            return destItem;
        }
        /// <summary>
        /// CAuthUserSetting変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Intermediate V23 and V30 destinations for the chain; they start null and are filled
            // by ref.
            v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting destV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting destV30 = null;
            DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting destItem = null;
            // The app option is passed only to the V30toV50 step, matching ConvertItem and
            // CreateCollection.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref destV23), ref destV30), ref dest, oAppOption);
            // The same six-flag fan-out as ConvertItem, applied to a standalone setting object.
            // The two lists must stay identical for user items and settings to convert alike.
            destItem.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            return destItem;
        }

        /// <summary>
        /// CTypeCounter変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter destV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destV30 = null;
            DataObjectV50.Device.UserAuth.Parameter.CTypeCounter destItem = null;
            // The user counters go through CUser's own chain, not CTrack's, although the shape of
            // the chain is the same.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }

        /// <summary>
        /// CSizeCounter変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter destV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destV30 = null;
            DataObjectV50.Device.UserAuth.Parameter.CSizeCounter destItem = null;
            // Size counters for users follow the same chain; the result of the final step is
            // returned as is.
            destItem = DataConvertV716.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }
    }
}

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV50.Common
{

    /// <summary>
    /// CCommon.cs クラスファイル
    /// </summary>
    public class CCommon
    {

        public static DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The input is never read: every source flag, including a registered or deleted one,
            // is reported as Modified.
            return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
        }
    }
}

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV50.Admin
{

    /// <summary>
    /// CIPFiltering.cs クラスファイル
    /// </summary>
    public class CIPFiltering
    {

        /// <summary>
        /// CIPFiltering変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Throwaway V23 and V30 destinations so that only the caller's dest is handed to the
            // last IP-filtering step.
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering destV23 = null;
            v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering destV30 = null;
            DataObjectV50.Device.AdminSetting.Network.CIPFiltering destItem = null;
            // The v2 IP-filtering settings pass through V23 and V30 before the final step writes
            // into dest by ref and returns the V50 result.
            destItem = DataConvertV716.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }
        /// <summary>
        /// CFilteringAddressRange変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // No destination is needed here: each step's return value becomes the next step's
            // input, and the V30toV50 result is returned.
            return DataConvertV716.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }

    /// <summary>
    /// CWeeklyTimer.cs クラスファイル
    /// </summary>
    public class CWeeklyTimer
    {

        #region コンバート

        /// <summary>
        /// CWeeklyTimer変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // Intermediate V23 and V30 timer destinations, filled by ref and dropped afterwards.
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer destV23 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer destV30 = null;
            DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer destItem = null;
            // Weekly timer settings follow the same v2, V23, V30, V50 chain, and only the final
            // step receives the caller's dest.
            destItem = DataConvertV716.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }
        /// <summary>
        /// CWeeklyTimerSettingCollection変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // The timer setting list is converted step by step, and the last step's collection is
            // returned.
            return DataConvertV716.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }
        /// <summary>
        /// CLunchTime変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime destV23 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime destV30 = null;
            DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime destItem = null;
            // Lunch-time settings use the same chain; the result is both returned and available
            // through the ref dest.
            destItem = DataConvertV716.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }
        /// <summary>
        /// COverTime変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime destV23 = null;
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime destV30 = null;
            DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime destItem = null;
            // Overtime settings use the same chain as lunch time, through CWeeklyTimer's
            // converters at each version.
            destItem = DataConvertV716.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref destV23), ref destV30), ref dest);
            return destItem;
        }

        #endregion

    }
}
