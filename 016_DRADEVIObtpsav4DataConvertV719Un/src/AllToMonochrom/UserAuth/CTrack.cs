/*
 * Rewrites the copy, print and print-send limits of each track in a collection, in place, for a
 * monochrome target. UpdateCollection reads the BlackOnly-to-All option for each item and hands it
 * to UpdateTrack, which runs each limit through CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.UserAuth
{
    public class CTrack
    {
        public static void UpdateCollection(CTrackInfoCollection sourceList, CAppOption oAppOption)
        {
            foreach (object objSourceItem in sourceList)
            {
                // Each element is cast to CTrackInfo, so an element of another type throws
                // InvalidCastException.
                CTrack.UpdateTrack((CTrackInfo)objSourceItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }
        public static void UpdateTrack(CTrackInfo target, bool bBlackToAll)
        {
            target.TrackSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }

    }
}
