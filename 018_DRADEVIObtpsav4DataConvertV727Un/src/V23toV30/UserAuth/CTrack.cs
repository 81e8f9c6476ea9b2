/*
 * Forwards V23-to-V30 conversion of per-user track information to the v3 DataConvertV30 CTrack
 * converter. It covers whole collections, moves into an existing collection at an offset, single
 * entries, and the track setting, type counter and size counter parameters. The V23Param and
 * V30Param aliases name the parameter namespaces on each side, while Source and Dest name the
 * user-auth namespaces. No method keeps state or alters its arguments before forwarding.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using Dest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.UserAuth
{
    /// <summary>
    /// V23相当のトラック情報を、V30相当のトラック情報に変換
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// GetDeviceTrackInformationResult[]のCollectionを、V30相当のCollectionに変換
        /// </summary>
        /// <param name="sourceList">V23データ</param>
        /// <returns>V30相当のGetDeviceTrackInformationResult[]のcollection</returns>
        public static Dest.CTrackInfoCollection CreateCollection(Source.CTrackInfoCollection sourceList)
        {
            // Returns the V30 collection built by the v3 converter. MoveCollection differs by
            // writing into a destination collection the caller supplies.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
        }

        /// <summary>
        /// CTrackInfoCollectionをV30相当のデータに変換して、対象配列に指定位置からコピー
        /// </summary>
        /// <param name="sourceList">V23データ</param>
        /// <param name="destList">V30データ</param>
        /// <param name="intStartIndex">V30のコピー開始位置</param>
        /// <returns>変換したデータ数</returns>
        public static int MoveCollection(Source.CTrackInfoCollection sourceList, ref Dest.CTrackInfoCollection destList, int intStartIndex)
        {
            // The count comes from the v3 converter. destList goes by ref, so a collection the
            // converter assigns replaces the caller's.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// GetDeviceTrackInformationResultからV30相当のGetDeviceTrackInformationResultへ変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30相当のGetDeviceTrackInformationResult</returns>
        public static Dest.CTrackInfo ConvertItem(Source.CTrackInfo source, Dest.CTrackInfo dest)
        {
            // Here dest is passed by value, unlike in the parameter converters below. The v3
            // converter can fill the given object but cannot replace the caller's reference, so
            // the return value is the result to use.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest);
        }

        /// <summary>
        /// CTrackSettingからV30相当のCTrackSettingへ変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30相当のCTrackSetting</returns>
        public static V30Param.CTrackSetting ConvertTrackSetting(V23Param.CTrackSetting source, ref V30Param.CTrackSetting dest)
        {
            // The track setting, type counter and size counter converters each take dest by ref. A
            // V30 object assigned by the v3 converter thus reaches the caller as well as being
            // returned.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
        }

        /// <summary>
        /// CTypeCounterからV30相当のCTypeCounterへ変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30相当のCTypeCounter</returns>
        public static V30Param.CTypeCounter ConvertTypeCounter(V23Param.CTypeCounter source, ref V30Param.CTypeCounter dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
        }

        /// <summary>
        /// CSizeCounterからV30相当のCSizeCounterへ変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30相当のCSizeCounter</returns>
        public static V30Param.CSizeCounter ConvertSizeCounter(V23Param.CSizeCounter source, ref V30Param.CSizeCounter dest)
        {
            // The size counter is forwarded just like the type counter, with no check of source or
            // dest on this side.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
        }
    }
}
