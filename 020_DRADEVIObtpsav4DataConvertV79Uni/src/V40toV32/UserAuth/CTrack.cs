/*
 * Forwards V40-to-V32 authentication track conversion to CTrack in the DataConvertV40
 * V40toV32.UserAuth namespace. This covers the collection, moves into an existing collection,
 * single items, and the track setting, type counter and size counter parameters. Results, ref
 * arguments and exceptions come unchanged from that class, so any change in conversion rules
 * belongs there.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.UserAuth
{
    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
    using V40Conv = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;

    /// <summary>
    /// V40:V3.2 認証トラックコレクションデータ
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// V40 => V3.2 認証トラックコレクションオブジェクト作成
        /// </summary>
        /// <param name="sourceList"> V40 認証トラックコレクションオブジェクト </param>
        /// <returns> V3.2 認証トラックコレクションオブジェクト </returns>
        public static V32.UserAuth.CTrackInfoCollection CreateCollection(V40.UserAuth.CTrackInfoCollection sourceList)
        {
            return V40Conv.UserAuth.CTrack.CreateCollection(sourceList);
        }

        /// <summary>
        /// The returned int and the meaning of intStartIndex are defined by the forwarded method.
        /// destList is passed by ref, so it may be replaced.
        /// </summary>
        public static int MoveCollection(V40.UserAuth.CTrackInfoCollection sourceList, ref V32.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            return V40Conv.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// Unlike the parameter converters below, dest is passed by value. Any new object the
        /// forwarded method creates therefore reaches the caller only through the return value.
        /// </summary>
        public static V32.UserAuth.CTrackInfo ConvertItem(V40.UserAuth.CTrackInfo source, V32.UserAuth.CTrackInfo dest)
        {
            return V40Conv.UserAuth.CTrack.ConvertItem(source, dest);
        }

        /// <summary>
        /// dest is passed by ref here, so the caller's variable may be given a new object by the
        /// forwarded method.
        /// </summary>
        public static V32.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V40.UserAuth.Parameter.CTrackSetting source, ref V32.UserAuth.Parameter.CTrackSetting dest)
        {
            return V40Conv.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
        }

        public static V32.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V40.UserAuth.Parameter.CTypeCounter source, ref V32.UserAuth.Parameter.CTypeCounter dest)
        {
            return V40Conv.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
        }

        public static V32.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V40.UserAuth.Parameter.CSizeCounter source, ref V32.UserAuth.Parameter.CSizeCounter dest)
        {
            return V40Conv.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
        }
    }
}
