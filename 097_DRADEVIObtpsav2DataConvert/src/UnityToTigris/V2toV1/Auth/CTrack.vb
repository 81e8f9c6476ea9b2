' Converts Unity authentication track records into Tigris track items, either into a new
' collection or into reusable slots of an existing one. CreateCollection and MoveCollection both
' keep only records flagged Appended, Registered or Modified, and pass each one to ConvertItem.
' ConvertItem applies defaults, adjusts the edit flag, and copies the name, password and print
' limit. MoveCollection first gathers the Empty or Delete slots from the start index onward, then
' fills them in order and returns how many it filled.
Option Strict On
Option Explicit On

Imports UnityCommon = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports UnityAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Imports PsaCommon = DRADEVIO.PSA.Common
Imports TigrisAuthInfo = DRADEVIO.PSA.Tigris.Auth.Data.Info
Imports TigrisAuth = DRADEVIO.PSA.Tigris.Auth.Data

Namespace UnityToTigris.V2toV1.Auth
''' <summary>
''' Holds only shared functions and no fields, so calls share no state.
''' </summary>
Public Class CTrack

#Region "public method"
    ''' <summary>
    ''' 認証トラック情報コレクションを生成する
    ''' </summary>
    ''' <param name="objUnityTrackCollection">Unity側認証トラック情報コレクション</param>
    ''' <returns>
    ''' Tigris側認証トラック情報コレクション
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objUnityTrackCollection As UnityAuth.CTrackInfoCollection) As TigrisAuth.CTrackDataCollection

        ' Tigris側コレクション生成
        Dim objTigrisTrackCollection As New TigrisAuth.CTrackDataCollection
        Dim objTigrisTrack As TigrisAuthInfo.CTrackInfo

        ' An empty source gives an empty collection; records with other flags are skipped, so the
        ' output can be shorter than the input.
        For Each objUnityTrack As UnityAuth.CTrackInfo In objUnityTrackCollection

            ' tigrisトラック情報作成
            objTigrisTrack = New TigrisAuthInfo.CTrackInfo

            ' 編集がある場合 
            With objUnityTrack
                Select Case .EditFlag
                    ' 新規・ノーマル・修正の場合 
                    Case UnityCommon.CEnumDefine.EEditFlag.Appended, _
                         UnityCommon.CEnumDefine.EEditFlag.Registered, _
                         UnityCommon.CEnumDefine.EEditFlag.Modified

                        ' トラック情報コレクションに追加する 
                        objTigrisTrackCollection.Add(ConvertItem(objUnityTrack, objTigrisTrack))

                End Select
            End With

        Next

        Return objTigrisTrackCollection

    End Function

    ''' <summary>
    ''' 認証トラック情報コレクションをコピーする
    ''' </summary>
    ''' <param name="objUnityTrackCollection">Unity側認証トラック情報コレクション</param>
    ''' <param name="objTigrisTrackCollection">Tigrisデータコレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objUnityTrackCollection As UnityAuth.CTrackInfoCollection, _
                                          ByVal objTigrisTrackCollection As TigrisAuth.CTrackDataCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim intloop As Integer
        Dim intTargetIndex As Integer = 0
        Dim aryTargetIndex() As Integer = Nothing
        Dim intSourceIndex As Integer = 0

        ' Tigris側トラック情報コレクション更新
        If intStartIndex < objTigrisTrackCollection.Count Then
            ' Slots before intStartIndex are never examined, and a start at or past Count skips
            ' all work and returns 0.
            With objTigrisTrackCollection
                For intloop = intStartIndex To .Count - 1

                    ' Example: Count 4, start 0, with items 1 and 3 Empty or Delete, gives
                    ' aryTargetIndex {1, 3} and intTargetIndex 2.
                    Select Case .Item(intloop).EditFlag
                        Case PsaCommon.CEnumDefine.EDirtyFlag.Empty, _
                             PsaCommon.CEnumDefine.EDirtyFlag.Delete
                            ReDim Preserve aryTargetIndex(intTargetIndex)
                            aryTargetIndex(intTargetIndex) = intloop
                            intTargetIndex = intTargetIndex + 1
                    End Select

                Next

                ' Each converted track takes the next collected slot. Conversion stops once the
                ' free slots found are used up.
                If intTargetIndex > 0 Then
                    ' UnityToTigrisTrackへ変換
                    For Each objUnityTrack As UnityAuth.CTrackInfo In objUnityTrackCollection

                        ' 編集がある場合
                        Select Case objUnityTrack.EditFlag
                            ' 新規・ノーマル・修正の場合
                            Case UnityCommon.CEnumDefine.EEditFlag.Appended, _
                                 UnityCommon.CEnumDefine.EEditFlag.Registered, _
                                 UnityCommon.CEnumDefine.EEditFlag.Modified

                                ' With the two slots above and three eligible records, the third
                                ' record reaches this check with intSourceIndex 2 and ends the
                                ' loop, so 2 is returned.
                                If intSourceIndex >= intTargetIndex Then Exit For
                                ' トラック情報を上書きする   
                                ConvertItem(objUnityTrack, objTigrisTrackCollection.Item(aryTargetIndex(intSourceIndex)))

                                ' コピー数カウント  
                                intSourceIndex = intSourceIndex + 1


                        End Select
                    Next
                End If
            End With

        End If

        ' The number of records written, which is never more than the free slots found.
        Return intSourceIndex

    End Function

    ''' <summary>
    ''' トラック一件コピーする
    ''' </summary>
    ''' <param name="objUnityTrack">Unity認証トラックデータ</param>
    ''' <param name="objTigrisTrack">Tigris認証トラックデータ</param>
    ''' <returns>TrackDataInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objUnityTrack As UnityAuth.CTrackInfo, _
                                       ByRef objTigrisTrack As TigrisAuthInfo.CTrackInfo) As TigrisAuthInfo.CTrackInfo

        ' SetDefault runs before the flag check and the assignments below, so those assignments
        ' override whatever it sets; the same object passed in is returned.
        With objTigrisTrack

            ' デフォルト値設定
            .SetDefault()

            ' 再利用する項目の編集フラグを設定する
            Select Case .EditFlag
                ' 削除の場合
                Case PsaCommon.CEnumDefine.EDirtyFlag.Delete
                    ' A deleted slot becomes an edit and an empty slot an addition; any other flag
                    ' stays as it is.
                    .EditFlag = PsaCommon.CEnumDefine.EDirtyFlag.Edit

                    ' 空きの場合
                Case PsaCommon.CEnumDefine.EDirtyFlag.Empty
                    .EditFlag = PsaCommon.CEnumDefine.EDirtyFlag.Add

            End Select

            ' トラック名 
            .TrackName = objUnityTrack.TrackSetting.TrackName

            ' パスワード 
            .TrackPassword = objUnityTrack.TrackSetting.TrackPassword

            ' 上限値 
            If CBool(objUnityTrack.TrackSetting.TotalPrint.LimitOn) = True Then
                ' Example: LimitOn true with Limit "500" stores "500"; with LimitOn false the
                ' allowance is "0" whatever Limit holds.
                .MaxAllowance = objUnityTrack.TrackSetting.TotalPrint.Limit
            Else
                .MaxAllowance = "0"
            End If


        End With

        ' Returning the same target lets CreateCollection add it directly, while MoveCollection
        ' ignores the return value.
        Return objTigrisTrack
    End Function

#End Region

End Class
End Namespace
