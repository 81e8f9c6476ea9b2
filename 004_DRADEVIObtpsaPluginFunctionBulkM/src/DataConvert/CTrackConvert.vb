' Converts CTrackInfo records from the V3.0 user-auth model to V3.0B. The list overload maps each
' entry in order through the single-entry overload, which copies the TrackSetting fields one by
' one into a new record.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth


Namespace DataConvert
    Public Class CTrackConvert

        ''' <summary>
        ''' v30->v30Bのデータコンバート
        ''' </summary>
        ''' <param name="v30TrackList">変換するデータリスト</param>
        ''' <returns>v30Bのデータリスト</returns>
        Public Shared Function v30ToV30B(ByVal v30TrackList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.CTrackInfoCollection
            Dim v30Blist As New CTrackInfoCollection      '変換後のデータリスト

            '変換前のデータがある場合, データ変換を行う
            For Each v30Track As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In v30TrackList
                ' One output per input, in the same order; an empty source gives an empty list,
                ' not Nothing.
                Dim v30BTrack As CTrackInfo = v30ToV30B(v30Track)
                v30Blist.Add(v30BTrack)
            Next

            '変換後のデータを返却
            Return v30Blist
        End Function

        ''' <summary>
        ''' v30->v30Bのデータコンバート
        ''' </summary>
        ''' <param name="v30Track">変換するデータ</param>
        ''' <returns>v30Bのデータ</returns>
        Public Shared Function v30ToV30B(ByVal v30Track As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.CTrackInfo

            '変換後のデータクラスをインスタンス作成
            Dim v30BTrack As New CTrackInfo

            ' Unlike the address converter, no SetDefault call precedes these copies, so any field
            ' not assigned here keeps whatever the new CTrackInfo holds.
            v30BTrack.TrackSetting.TrackID = v30Track.TrackSetting.TrackID
            v30BTrack.TrackSetting.TrackName = v30Track.TrackSetting.TrackName
            v30BTrack.TrackSetting.TrackInfo = v30Track.TrackSetting.TrackInfo
            v30BTrack.TrackSetting.TrackType = v30Track.TrackSetting.TrackType
            v30BTrack.TrackSetting.TrackPassword = v30Track.TrackSetting.TrackPassword
            v30BTrack.TrackSetting.BoxNumberLimit.LimitOn = v30Track.TrackSetting.BoxNumberLimit.LimitOn
            v30BTrack.TrackSetting.BoxNumberLimit.Limit = v30Track.TrackSetting.BoxNumberLimit.Limit
            v30BTrack.TrackSetting.BwPrint.Print = v30Track.TrackSetting.BwPrint.Print
            v30BTrack.TrackSetting.BwPrint.LimitOn = v30Track.TrackSetting.BwPrint.LimitOn
            v30BTrack.TrackSetting.BwPrint.Limit = v30Track.TrackSetting.BwPrint.Limit
            v30BTrack.TrackSetting.ColorPrint.Print = v30Track.TrackSetting.ColorPrint.Print
            v30BTrack.TrackSetting.ColorPrint.LimitOn = v30Track.TrackSetting.ColorPrint.LimitOn
            v30BTrack.TrackSetting.ColorPrint.Limit = v30Track.TrackSetting.ColorPrint.Limit
            ' TotalPrint gets only its limit pair and ColorSend only its Send flag. LimitOn and
            ' Limit are copied independently, so a limit value survives even when LimitOn is off.
            v30BTrack.TrackSetting.TotalPrint.Limit = v30Track.TrackSetting.TotalPrint.Limit
            v30BTrack.TrackSetting.TotalPrint.LimitOn = v30Track.TrackSetting.TotalPrint.LimitOn
            v30BTrack.TrackSetting.ColorSend.Send = v30Track.TrackSetting.ColorSend.Send

            '変換後のデータを返却
            Return v30BTrack
        End Function

    End Class
End Namespace
