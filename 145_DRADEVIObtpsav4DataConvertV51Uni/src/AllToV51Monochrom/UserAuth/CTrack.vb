' Applies the monochrome function-limit conversion to every tracking entry of a V5.1 collection,
' rewriting each entry's copy, print and print-send limits in place.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace AllToV51Monochrom.UserAuth
    Public Class CTrack
        Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption)
            Dim tmpobj As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo
            ' Entries are updated one by one in collection order and nothing is returned, so the
            ' caller sees the changes through the same collection it passed in.
            For Each tmpobj In sourceList
                UpdateTrack(tmpobj)
            Next
        End Sub

        Public Shared Sub UpdateTrack(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo)
            ' Each field is read and written back through the shared converter, so "BlackOnly"
            ' becomes "All" and an unlisted value becomes "Off".
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2)
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2)
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2)
        End Sub
    End Class
End Namespace
