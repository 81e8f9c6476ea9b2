' Applies the monochrome function-limit conversion to track entries. UpdateCollection reads the
' black-to-all option once and passes it to UpdateTrack for every item, which rewrites that
' track's copy and print limits in place.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.AllTov5211Monochrom.Common

Namespace AllTov5211Monochrom.UserAuth
Public Class CTrack
    Public Overloads Shared Sub UpdateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As CAppOption)
        Dim _Value As CTrackInfo
        For Each _Value In sourceList
            UpdateTrack(_Value, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        Next
    End Sub

    ''' <summary>
    ''' Each limit goes through CCommon.ConvertFunctionLimitForMonochrom, so a "BlackOnly" limit
    ''' becomes "All" or "Off" depending on bBlackToAll.
    ''' </summary>
    Public Overloads Shared Sub UpdateTrack(ByVal target As CTrackInfo, ByVal bBlackToAll As Boolean)
        target.TrackSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
        target.TrackSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
    End Sub

End Class
End Namespace
