' Looks up a user's track by name and writes the matched track's number and name onto the user
' info, or a zero-filled number and empty name when none matches.
Namespace Common.Auth
    Public Class CUser
        ''' <summary>
        ''' 部門情報にトラック名設定
        ''' </summary>
        Public Shared Function SetTrackInfo(ByVal strTrackName As String, ByVal objTrackCollection As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.CTrackDataCollection, ByVal objUserInfo As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo) As Boolean

            Dim er As Integer = 0
            Dim ret As Boolean
            Dim objTrackInfo As DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CTrackInfo

            For er = 0 To objTrackCollection.Count - 1

                objTrackInfo = objTrackCollection.Item(er)

                ' Entries with an empty name never match, so an empty strTrackName always ends
                ' unregistered; Equals is case-sensitive and the first match wins.
                If objTrackInfo.TrackName <> "" _
                    AndAlso strTrackName.Equals(objTrackInfo.TrackName) Then
                    objUserInfo.BelongTrackNo = objTrackInfo.TrackNo
                    objUserInfo.BelongTrackName = objTrackInfo.TrackName
                    Return True
                End If

                objTrackInfo = Nothing
            Next

            '一致するトラック名が見つからなかった場合
            objUserInfo.BelongTrackNo = "".PadLeft(DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Const.CConst.AUTH_TRACK_MAXNO.ToString.Length, "0"c)        '未登録
            objUserInfo.BelongTrackName = ""
            Return False
        End Function
    End Class
End Namespace
