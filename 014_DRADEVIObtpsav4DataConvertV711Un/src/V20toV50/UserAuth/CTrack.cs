/*
 * Converts application tracking registrations, their settings and their counters from the V20
 * model to V50. Each method chains the V20toV23, V23toV30 and V30toV50 converters of the same
 * class name, innermost call first. The data therefore passes through every intermediate model,
 * and no field is mapped in this class. Methods that take a destination pass temporary nulls for
 * the two intermediate versions and give the caller's object only to the final step.
 * MoveCollection and ConvertItem differ from the plain chain, as noted at each.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50.UserAuth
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
    public class CTrack
    {
        /// <summary>
        /// 機能一覧を受け取り、新しいコレクションを作成
        /// </summary>
        /// <param name="sourceList">旧のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The whole collection is converted step by step, and the result is the V50 collection
            // returned by the V30toV50 step.
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 機能一覧を受け取り、新しいコレクションの指定位置に割り当てる
        /// </summary>
        /// <param name="sourceList">旧のオブジェクト</param>
        /// <param name="destList">新のオブジェクト</param>
        /// <param name="intStartIndex">新のオブジェクトを開始位置を指定</param>
        /// <returns>新のオブジェクトを終了位置を戻す</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two steps build a V23 and then a V30 collection with CreateCollection.
            // Only the final step uses MoveCollection, placing the converted entries into destList
            // from intStartIndex and returning the end position it reports. destList is passed by
            // ref so that step can also replace the caller's collection.
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 旧のオブジェクトのを新のオブジェクトにコピーする
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo dest)
        {
            // The intermediate steps get a null destination cast to the exact version type, and
            // the typed null fixes which overload the compiler binds. dest is passed by value
            // here, not by ref, so the final step can fill that object but cannot replace the
            // caller's reference.
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, (DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)null), (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo)null), dest);
        }

        /// <summary>
        /// <para>アプリ制御登録情報 - トラッキング制限機能クラスのコピー</para>
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        /// <remarks>アプリ制御登録情報 - トラッキング制限機能クラスの コピーを行います。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // These by-ref nulls are the intermediate destinations, and only the returned objects
            // are passed on. The caller's dest goes to the V30toV50 step alone.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref destV23), ref destV30), ref dest);
        }


        /// <summary>
        /// <para>カウンタ値 - タイプ別クラスのコピー</para>
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        /// <remarks>カウンタ値 - タイプ別クラスのコピーを行います。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters follow the same three-step chain, and any mapping of counter fields
            // happens inside the step converters.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// <para>カウンタ値 - サイズ別クラスのコピー</para>
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        /// <remarks>カウンタ値 - サイズ別クラスのコピーを行います。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters are converted the same way as type counters, with each step's result
            // feeding the next and dest reaching only the last step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
        }
    }
}
