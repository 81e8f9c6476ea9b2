' Rewrites the expanded copy, print and print-send limits of every track entry for a monochrome
' device. UpdateCollection walks the collection, and UpdateTrack converts one entry through
' CCommon.ConvertFunctionLimitForMonochrom.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace AllToMonochrom.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' track情報内を一括更新
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As CAppOption)

            For Each oTrack As CTrackInfo In sourceList
                ' The option flag is read again for each track and passed on, so every entry gets
                ' the same "BlackOnly" handling. An empty collection changes nothing.
                UpdateTrack(oTrack, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next

        End Sub
        ''' <summary>
        ''' Track一括変換
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="bBlackToAll"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateTrack(ByVal target As CTrackInfo, ByVal bBlackToAll As Boolean)

            With target
                ' Each value is replaced in place. "All" and "Off" stay as they are, "BlackOnly"
                ' becomes "All" or "Off" according to bBlackToAll, Nothing becomes "", and
                ' anything else becomes "Off".
                .TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
                .TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
                .TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

            End With

        End Sub

    End Class
End Namespace
