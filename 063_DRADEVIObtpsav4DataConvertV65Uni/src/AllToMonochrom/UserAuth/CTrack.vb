' Rewrites the copy, print and print-send function-limit strings of each track in a collection, in
' place, through the monochrome mapper.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.AllToMonochrom.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth


Namespace AllToMonochrom.UserAuth
Public Class CTrack

    ''' <summary>
    ''' An empty collection changes nothing. The black-to-all flag is read from oAppOption once for
    ''' each item.
    ''' </summary>
    Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

        Dim target As CTrackInfo


        For Each target In sourceList
            UpdateTrack(target, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        Next
    End Sub

    ''' <summary>
    ''' Callable on its own with an explicit flag. Each field becomes "All", "Off" or "".
    ''' </summary>
    Public Shared Sub UpdateTrack(ByVal target As CTrackInfo, bBlackToAll As Boolean)

        target.TrackSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
        target.TrackSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
        target.TrackSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

    End Sub

End Class
End Namespace
