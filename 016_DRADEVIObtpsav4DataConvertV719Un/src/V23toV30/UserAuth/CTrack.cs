/*
 * Exposes V23-to-V30 conversion of tracking data under the V4 namespace. This covers the
 * track-info collection, a single track info, the track setting, and the type and size counters.
 * Every method is a one-line call to the same-named method of the V3 V23toV30 UserAuth CTrack
 * converter, so behaviour on null or empty input comes from there. CreateCollection takes only a
 * source, while MoveCollection writes into a collection the caller passes by ref, starting at a
 * given position.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.UserAuth
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CTrack

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CTrack
    {
        #region CreateCollection

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="sourceList">V23.CTrackInfoCollection</param>
        /// <returns>V30.CTrackInfoCollection</returns>
        public static V30Data.Device.UserAuth.CTrackInfoCollection CreateCollection(V23.CTrackInfoCollection sourceList)
        {
            // Only the source list is given, and the V30 collection returned is whatever the V3
            // converter produces from it.
            return V30.CTrack.CreateCollection(sourceList);
        }
        #endregion

        #region MoveCollection

        /// <summary>
        /// MoveCollection
        /// </summary>
        /// <param name="sourceList">V23.CTrackInfoCollection</param>
        /// <param name="destList">V30.CTrackInfoCollection</param>
        /// <param name="intStartIndex">位置</param>
        /// <returns></returns>
        public static int MoveCollection(V23.CTrackInfoCollection sourceList, ref V30Data.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // destList is by ref and intStartIndex is passed unchanged. Where items land, and what
            // the returned int counts, are decided by the V3 converter.
            return V30.CTrack.MoveCollection(sourceList,ref destList,intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// CTrackInfo変換処理
        /// </summary>
        /// <param name="source">V23.CTrackInfo系</param>
        /// <param name="dest">V30.CTrackInfo系</param>
        /// <returns>V30.CTrackInfo系</returns>
        public static V30Data.Device.UserAuth.CTrackInfo ConvertItem(V23.CTrackInfo source, V30Data.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other methods here, dest is passed by value. The V3 converter can change
            // members of the caller's object but cannot replace the caller's reference, so a
            // different object, if one is made, is seen only through the return value.
            return V30.CTrack.ConvertItem(source,dest);
        }
        #endregion

        #region ConvertTrackSetting
        /// <summary>
        /// CTrackSetting変換処理
        /// </summary>
        /// <param name="source">V23.CTrackSetting系</param>
        /// <param name="dest">V30.CTrackSetting系</param>
        /// <returns>V30.CTrackSetting系</returns>
        public static V30Data.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V23.Parameter.CTrackSetting source, ref V30Data.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // The track setting is converted separately from the track info. dest is by ref, so
            // the caller's reference can be replaced.
            return V30.CTrack.ConvertTrackSetting(source,ref dest);
        }
        #endregion

        #region ConvertTypeCounter
        /// <summary>
        /// CTypeCounter変換処理
        /// </summary>
        /// <param name="source">V23.CTypeCounter系</param>
        /// <param name="dest">V30.CTypeCounter系</param>
        /// <returns>V30.CTypeCounter系</returns>
        public static V30Data.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V23.Parameter.CTypeCounter source, ref V30Data.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters use the same by-ref pattern and go to the V3 CTrack converter. CUser
            // has a ConvertTypeCounter with the same parameter types that goes to V3 CUser
            // instead, so the class called decides which converter runs.
            return V30.CTrack.ConvertTypeCounter(source, ref dest);
        }
        #endregion

        #region ConvertSizeCounter
        /// <summary>
        /// CSizeCounter変換処理
        /// </summary>
        /// <param name="source">V23.CSizeCounter系</param>
        /// <param name="dest">V30.CSizeCounter系</param>
        /// <returns>V30.CSizeCounter系</returns>
        public static V30Data.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V23.Parameter.CSizeCounter source, ref V30Data.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the same pattern as type counters: dest is forwarded by ref and
            // the V3 result is returned.
            return V30.CTrack.ConvertSizeCounter(source,ref dest);
        }
        #endregion
    }
    #endregion
}
