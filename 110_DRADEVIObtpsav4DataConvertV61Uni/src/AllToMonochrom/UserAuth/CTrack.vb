'------------------------------------------------------------------------------------------------------
'   Trackのデータを変換する。
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace AllToMonochrom.UserAuth
''' <summary>
''' Applies the monochrome function-limit mapping to track entries in place.
''' </summary>
Public Class CTrack
#Region "Method"

    ''' <summary>
    ''' Reads the app option flag for each item and hands it to UpdateTrack. An empty collection
    ''' changes nothing.
    ''' </summary>
    Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
        For Each destination As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo In sourceList
            UpdateTrack(destination, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the copy, print and print-send "2" limits of one track with their mapped values.
    ''' For example, with bBlackToAll True, "BlackOnly" becomes "All", while an unknown value
    ''' becomes "Off".
    ''' </summary>
    Public Shared Sub UpdateTrack(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)
        target.TrackSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
        target.TrackSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
        target.TrackSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
    End Sub

#End Region

End Class
End Namespace
