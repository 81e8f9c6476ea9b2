/*
 * Converts user data from V79 to V20: collections, moves into an existing collection, single
 * users, user-based settings, and per-type and per-size limit counters. Each method chains the
 * V79→V30, V30→V23 and V23→V20 converters. Where a CAppOption is taken, it is passed only to the
 * V79→V30 step, and the later steps receive only the converted data. The methods share no state.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;


using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.UserAuth
{
    /// <summary>
    /// ユーザー情報を変換するクラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// ユーザー情報群を変換する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79ユーザー情報</param>
        /// <param name="oAppOption"></param>
        /// <returns>V20ユーザー情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList,CAppOption oAppOption)
        {
            // The collection is converted whole at each stage, with oAppOption applied in the
            // first stage only.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V79toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)));
        }
        /// <summary>
        /// ユーザー情報グループのデータを変換し格納する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79ユーザー情報</param>
        /// <param name="destList">V20ユーザー情報</param>
        /// <param name="intStartIndex">格納開始位置</param>
        /// <param name="oAppOption"></param>
        /// <returns>格納した件数</returns>
        public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection destList, int intStartIndex,CAppOption oAppOption)
        {
            // The source is first converted into a full V23 collection. Only then does the V23→V20
            // MoveCollection write it into destList from intStartIndex, and the count it returns
            // is passed back unchanged.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V79toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), ref destList, intStartIndex);
        }

        /// <summary>
        /// ユーザー情報のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79ユーザー情報</param>
        /// <param name="dest">V20ユーザー情報</param>
        /// <param name="oAppOption"></param>
        /// <returns>V20ユーザー情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest,CAppOption oAppOption)
        {
            // dest is taken by value, and the two intermediate steps are given null as their
            // destination. The caller's dest is used only by the last step, so a newly created
            // result reaches the caller only through the return value.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V79toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }

        /// <summary>
        /// ユーザー情報：ユーザーベース設定のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79ユーザー情報：ユーザーベース設定</param>
        /// <param name="dest">V20ユーザー情報：ユーザーベース設定</param>
        /// <param name="oAppOption"></param>
        /// <returns>V20ユーザー情報：ユーザーベース設定</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting twVar30 = null;
            // The null locals twVar30 and twVar23 are the ref destinations of the first two steps.
            // Only the returned objects move on, and oAppOption affects only the first step.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V79toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref twVar30, oAppOption), ref twVar23), ref dest);
        }

        /// <summary>
        /// ユーザー情報：種類別制限設定のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79ユーザー情報：種類別制限設定</param>
        /// <param name="dest">V20ユーザー情報：種類別制限設定</param>
        /// <returns>V20ユーザー情報：種類別制限設定</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter twVar30 = null;
            // Per-type limits go through the same three stages without an option, with dest used
            // only by the V23→V20 step.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V79toV30.UserAuth.CUser.ConvertTypeCounter(source, ref twVar30), ref twVar23), ref dest);
        }

        /// <summary>
        /// ユーザー情報：用紙サイズ別制限設定のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79ユーザー情報：用紙サイズ別制限設定</param>
        /// <param name="dest">V20ユーザー情報：用紙サイズ別制限設定</param>
        /// <returns>V20ユーザー情報：用紙サイズ別制限設定</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter twVar30 = null;
            // Per-size limits follow the same route as the per-type limits.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V79toV30.UserAuth.CUser.ConvertSizeCounter(source, ref twVar30), ref twVar23), ref dest);
        }
    }
}
