//DataObject参照
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;

//Plugin参照
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

//共通処理参照
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30 ;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50.UserAuth
{
    #region クラス
    /// <summary>
    ///認証トラック情報コンバート処理
    /// </summary>
    public class CTrack
    {

        #region パブリックメソッド

        /// <summary>
        /// 認証トラックコレクションのコンバート処理
        /// </summary>
        /// <param name="sourceList">コレクション（コンバート元）</param>
        /// <returns>コレクション（コンバート済み）</returns>
        public static CTrackInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            // The v2 collection is converted by each stage's CreateCollection in turn: V20 to V23,
            // then V23 to V30, then V30 to V50. The collection returned is the one built by the
            // last stage.
            return V30toV50.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 認証トラックコレクションの移動処理
        /// </summary>
        /// <param name="sourceList">コレクション（移動元）</param>
        /// <param name="destList">コレクション（移動済み）IN/OUT引数</param>
        /// <param name="intStartIndex">移動開始位置</param>
        /// <returns>移動完了件数</returns>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // Only the first two stages run CreateCollection here. The resulting V30 collection
            // goes to the V30 to V50 MoveCollection together with destList by ref and
            // intStartIndex. That stage decides where the tracks land in destList, and its
            // returned count is passed back unchanged.
            return V30toV50.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// 認証トラックアイテムのコンバート処理
        /// </summary>
        /// <param name="source">アイテム（コンバート元）</param>
        /// <param name="dest">アイテム（コンバート済み）IN/OUT引数</param>
        /// <returns>アイテム（コンバート済み）</returns>
        public static CTrackInfo ConvertItem(v2.DataObject.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {


            // The first two stages get null as their destination, and only the last stage receives
            // the caller's dest. Because dest is not a ref parameter here, the caller's own
            // variable is never reassigned by this call, so the returned object is the one to use.
            return V30toV50.UserAuth.CTrack.ConvertItem( v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// 認証トラックトラック情報のコンバート処理
        /// </summary>
        /// <param name="source">トラック情報（コンバート元）</param>
        /// <param name="dest">トラック情報（コンバート済み（IN/OUT引数）</param>
        /// <returns>トラック情報（コンバート済み）</returns>
        public static CTrackSetting ConvertTrackSetting(v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // The working objects start as null and exist only as ref targets for the V20 to V23
            // and V23 to V30 track-setting stages. The data travels between stages through return
            // values.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting wkDataV23 = null;
            // A separate variable is needed for each stage because each stage has its own object
            // type.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting wkDataV30 = null;

            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.UserAuth.CTrack.ConvertTrackSetting(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        /// <summary>
        /// 認証トラックタイプカウンターのコンバート処理
        /// </summary>
        /// <param name="source">タイプカウンター情報（コンバート元）</param>
        /// <param name="dest">タイプカウンター情報（コンバート済み）IN/OUT引数</param>
        /// <returns>タイプカウンター情報（コンバート済み）</returns>
        public static CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // The type counter conversion uses the same chain: the V23 working object starts as
            // null for the first stage.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter wkDataV23 = null;
            // The V30 working object is the second stage's ref target, and the caller's dest goes
            // by ref to the V30 to V50 stage only.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter wkDataV30 = null;

            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.UserAuth.CTrack.ConvertTypeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        /// <summary>
        /// 認証トラックサイズ別カウンターのコンバート処理
        /// </summary>
        /// <param name="source">サイズ別カウンター情報（コンバート元）</param>
        /// <param name="dest">サイズ別カウンター情報（コンバート済み）IN/OUT引数</param>
        /// <returns>サイズ別カウンター情報（コンバート済み）</returns>
        public static CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // The size counter conversion uses the same chain, starting with a null V23 working
            // object for the first stage.
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter wkDataV23 = null;
            // As in the other item methods, the V30 working object is only for the middle stage,
            // and the final stage's result is returned.
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter wkDataV30 = null;

            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.UserAuth.CTrack.ConvertSizeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        #endregion
    }
    #endregion

}
