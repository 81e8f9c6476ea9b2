' Rewrites the copy, print and print-send limits of track records for a monochrome device.
' UpdateCollection reads the application flag for each item and hands it to UpdateTrack.
' UpdateTrack can also be called directly with an explicit flag.
Namespace AllToMonochrom.UserAuth

    Public Class CTrack
        Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            ' Each CTrackInfo is edited in place; the collection itself is not rebuilt.
            For Each track As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo In sourceList
                UpdateTrack(track, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        Public Shared Sub UpdateTrack(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)

            ' Each value is read, mapped by ConvertFunctionLimitForMonochrom and written back, so
            ' Nothing turns into "" and unknown text turns into "Off".
            target.TrackSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

        End Sub

    End Class
End Namespace
