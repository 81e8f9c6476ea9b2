' Applies the monochrome function-limit conversion to every track entry of a V69 collection. Each
' item is changed in place rather than built anew. UpdateCollection reads the option flag, and
' UpdateTrack rewrites the three limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace AllToMonochrom.UserAuth
    ''' <summary>
    ''' CTrackInfoクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' CTrackInfoコレクション更新
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            ' An empty collection leaves nothing changed. The option flag is read again for each
            ' item.
            For Each objItem As Device.UserAuth.CTrackInfo In sourceList
                ' Only the Boolean is passed on, so UpdateTrack can also be called directly for a
                ' single entry.
                UpdateTrack(objItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next

        End Sub

        ''' <summary>
        ''' CTrackInfoクラスを更新する
        ''' </summary>
        ''' <param name="target">対象　CTrackInfoクラス</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateTrack(ByVal target As Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)
            ' 機能制限をAllからモノクロに変える
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            ' Each of the three limits is converted on its own, so one field's value never affects
            ' another.
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub
    End Class
End Namespace
