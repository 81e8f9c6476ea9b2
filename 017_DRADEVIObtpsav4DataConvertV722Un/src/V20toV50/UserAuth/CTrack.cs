/*
 * Converts Ver.2.0 authentication track data to Ver.5.0 by chaining three converters in each call:
 * Ver.2.0 to Ver.2.3, Ver.2.3 to Ver.3.0, then Ver.3.0 to Ver.5.0. Collections, single track
 * items, track settings and the type and size counters each have one method built the same way.
 * The earlier stages get no caller-supplied target. Only the last stage receives the caller's
 * destination, whether that is a dest object, a dest variable passed by ref or a destination list.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using v2Model = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using v2Model_Param = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;
using v23Model_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using v2Conv = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth;
using v3Model = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using v3Model_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using v3Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// 認証装置アカウントトラック情報コレクション(Ver.5.0用)
    /// </summary>
	public class CTrack
    {
        /// <summary>
        /// 任意のバージョンからVer.5.0に変換し、認証装置アカウントトラック情報コレクションを作成します。
        /// </summary>
        /// <param name="sourceList">認証装置アカウントトラック情報コレクション</param>
        public static CTrackInfoCollection CreateCollection(v2Model.CTrackInfoCollection sourceList)
        {
            // The innermost call runs first, and each stage's collection is the next stage's
            // input.
            return V30toV50.UserAuth.CTrack.CreateCollection(v3Conv.CTrack.CreateCollection(v2Conv.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 任意のバージョンに変換し、認証装置アカウントトラック情報コレクションにコレクションを追加します。
        /// </summary>
        /// <param name="sourceList">認証装置アカウントトラック情報コレクション</param>
        /// <param name="destList">認証装置アカウントトラック情報コレクション</param>
        public static int MoveCollection(v2Model.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // Only the final step moves items into destList starting at intStartIndex; the two
            // earlier steps still create collections. The returned int is whatever the V30toV50
            // MoveCollection returns.
            return V30toV50.UserAuth.CTrack.MoveCollection(v3Conv.CTrack.CreateCollection(v2Conv.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">認証装置アカウントトラック情報</param>
        /// <param name="dest">認証装置アカウントトラック情報(Ver.5.0)</param>
        public static CTrackInfo ConvertItem(v2Model.CTrackInfo source, CTrackInfo dest)
        {
            // The earlier stages get null as dest. The caller's dest goes only to the Ver.3.0 to
            // Ver.5.0 stage, which produces the returned CTrackInfo.
            return V30toV50.UserAuth.CTrack.ConvertItem(v3Conv.CTrack.ConvertItem(v2Conv.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">アカウントトラック設定</param>
        /// <param name="dest">アカウントトラック設定(Ver.5.0)</param>
        public static CTrackSetting ConvertTrackSetting(v2Model_Param.CTrackSetting source, ref CTrackSetting dest)
        {
            // The ref-based setting converters need named locals. Both start as null and are not
            // read after the chain.
            v23Model_Param.CTrackSetting sourceName = null;
            v3Model_Param.CTrackSetting destName = null;
            return V30toV50.UserAuth.CTrack.ConvertTrackSetting(v3Conv.CTrack.ConvertTrackSetting(v2Conv.CTrack.ConvertTrackSetting(source, ref sourceName), ref destName), ref dest);
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">アカウントトラック下限管理枚数確認設定</param>
        /// <param name="dest">アカウントトラック下限管理枚数確認設定(Ver.5.0)</param>
        public static CTypeCounter ConvertTypeCounter(v2Model_Param.CTypeCounter source, ref CTypeCounter dest)
        {
            v23Model_Param.CTypeCounter sourceName = null;
            v3Model_Param.CTypeCounter destName = null;
            // The type counter uses the same chain, and only the last stage can assign the
            // caller's dest.
            return V30toV50.UserAuth.CTrack.ConvertTypeCounter(v3Conv.CTrack.ConvertTypeCounter(v2Conv.CTrack.ConvertTypeCounter(source, ref sourceName), ref destName), ref dest);
        }

        /// <summary>
        /// v4を作成します。
        /// </summary>
        /// <param name="source">アカウントトラック下限管理枚数確認設定</param>
        /// <param name="dest">アカウントトラック下限管理枚数確認設定(Ver.5.0)</param>
        public static CSizeCounter ConvertSizeCounter(v2Model_Param.CSizeCounter source, ref CSizeCounter dest)
        {
            v23Model_Param.CSizeCounter sourceName = null;
            v3Model_Param.CSizeCounter destName = null;
            // The size counter is converted the same way, with its own Ver.2.3 and Ver.3.0
            // intermediate locals.
            return V30toV50.UserAuth.CTrack.ConvertSizeCounter(v3Conv.CTrack.ConvertSizeCounter(v2Conv.CTrack.ConvertSizeCounter(source, ref sourceName), ref destName), ref dest);
        }
    }
}
