' Applies the monochrome function-limit conversion to track settings: UpdateCollection walks a
' track collection and calls UpdateTrack on each entry, which rewrites that entry's copy, print
' and print-send limits in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace AllToMonochrom.UserAuth
    Public Class CTrack


        ''' <summary>
        ''' Every entry gets the same flag, read from oAppOption on each pass; an empty collection
        ''' changes nothing.
        ''' </summary>
        Public Shared Sub UpdateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption)
            For Each source As CTrackInfo In sourceList
                UpdateTrack(source, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        Public Shared Sub UpdateTrack(ByVal target As CTrackInfo, ByVal bBlackToAll As Boolean)
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub
    End Class
End Namespace
