/*
 * Converts user data for user authentication and department management from V719 objects to v2 V20
 * objects: user items and collections, the auth user setting, and type and size counters. Each
 * method chains the V719-to-V30, V30-to-V23 and V23-to-V20 converters. Where a CAppOption is
 * taken, it goes only to the first, V719-to-V30 step, so any option-dependent choice is made there
 * and the later steps see only its result.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.UserAuth
{
    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo;
    using sCItemCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfoCollection;
    using sSetting = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting;
    using sTCounter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter;
    using sTCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection;
    using sSCounter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter;
    using sSCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection;

    using dCItem = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo;
    using dCItemCollection = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection;
    using dSetting = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting;
    using dCItemV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo;
    using dCItemCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection;
    using dSettingV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting;
    using dTCounter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter;
    using dTCounterCollection = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounterCollection;
    using dSCounter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter;
    using dSCounterCollection = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounterCollection;

    using V719toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.UserAuth;

    using V30_TCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter;
    using V30_TCounterCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection;
    using V30_SCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter;
    using V30_SCounterCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection;
    using V30_AuthUserSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting;

    using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;

    using V23_TCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter;
    using V23_TCounterCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection;
    using V23_SCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter;
    using V23_SCounterCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounterCollection;
    using V23_AuthUserSetting = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting;

    using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth;

    /// <summary>
    /// ユーザー認証、部門管理のユーザーデータのデータ変換を行うクラス
    /// </summary>
    public class CUser
    {
        #region 移送（CCreateCollection、CConvertItem)
        /// <summary>
        /// 移送用Collection生成
        /// </summary>
        /// <param name="sourceList">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItemCollection CreateCollection(sCItemCollection sourceList, CAppOption oAppOption)
        {
            // oAppOption goes only to the V719-to-V30 step. The V30 collection it returns is
            // converted to V23 and finally to the returned V20 collection.
            return V23toV20.CUser.CreateCollection(V30toV23.CUser.CreateCollection(V719toV30.CUser.CreateCollection(sourceList, oAppOption)));
        }

        /// <summary>
        /// 移送先Collectionを生成し、移送元から移送先へ変換しながらコピーして、コピーした件数を戻ります。
        /// </summary>
        /// <param name="sourceList">移送元Collection</param>
        /// <param name="destList">移送先Collection</param>
        /// <param name="intStartIndex">コピーを開始する位置（0からスタート）</param>
        /// <returns>コピーした件数</returns>
        public static int MoveCollection(sCItemCollection sourceList, ref dCItemCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The whole source is converted into V30 and V23 collections first. Only the last step
            // uses destList and intStartIndex, and the returned count comes from the V23-to-V20
            // MoveCollection.
            return V23toV20.CUser.MoveCollection(V30toV23.CUser.CreateCollection(V719toV30.CUser.CreateCollection(sourceList, oAppOption)), ref  destList, intStartIndex);
        }
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <param name="dest">変換後Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItem ConvertItem(sCItem source, dCItem dest, CAppOption oAppOption)
        {
            // null is given as the destination to the first two steps, so they are used only for
            // their return values. dest is passed by value, so the caller must use the returned
            // item rather than expect its own variable to change.
            return V23toV20.CUser.ConvertItem(V30toV23.CUser.ConvertItem(V719toV30.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }

        /// <summary>
        /// USER認証ユーザー設定報告データ移送
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換後</returns>
        public static dSetting ConvertAuthUserSetting(sSetting source, ref dSetting dest, CAppOption oAppOption)
        {
            // tmpV30 and tmp are ref targets for the first two steps and are not read after the
            // call.
            V30_AuthUserSetting tmpV30 = null;
            V23_AuthUserSetting tmp = null;

            // Read from the inside out: the V719 setting becomes V30 using the option, then V23,
            // and the V23-to-V20 step produces the v2 setting returned to the caller.
            return V23toV20.CUser.ConvertAuthUserSetting(V30toV23.CUser.ConvertAuthUserSetting(V719toV30.CUser.ConvertAuthUserSetting(source, ref tmpV30, oAppOption), ref tmp), ref dest);
        }

        /// <summary>
        /// TypeCounter移送
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static dTCounter ConvertTypeCounter(sTCounter source, ref dTCounter dest)
        {
            // Counter conversions take no CAppOption. tmp1 and tmp2 exist only so the V30 and V23
            // steps have a ref destination.
            V30_TCounter tmp1 = null;
            V23_TCounter tmp2 = null;

            // Innermost first: the V719 counter becomes V30, then V23, and the V23-to-V20 step
            // produces the returned v2 counter.
            return V23toV20.CUser.ConvertTypeCounter(V30toV23.CUser.ConvertTypeCounter(V719toV30.CUser.ConvertTypeCounter(source, ref tmp1), ref tmp2), ref dest);
        }

        /// <summary>
        /// SizeCounter移送
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static dSCounter ConvertSizeCounter(sSCounter source, ref dSCounter dest)
        {
            // Size counters use the same three-step chain as type counters, with only the caller's
            // dest passed to the final step.
            V30_SCounter tmp1 = null;
            V23_SCounter tmp2 = null;

            // The return value of the V23-to-V20 step is what the caller receives; the two
            // temporaries are discarded.
            return V23toV20.CUser.ConvertSizeCounter(V30toV23.CUser.ConvertSizeCounter(V719toV30.CUser.ConvertSizeCounter(source, ref tmp1), ref tmp2), ref dest);
        }

        #endregion
    }
}
