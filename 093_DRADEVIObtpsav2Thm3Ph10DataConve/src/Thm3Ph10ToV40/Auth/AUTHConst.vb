' Converts Thames3 user and track records into the v4 UserAuth user and track collections, either
' as new collections or by merging into an existing one. CreateCollection builds a fresh target
' collection, skips source entries whose name is empty and converts the rest in source order.
' MoveCollection scans an existing target collection from a start index and records the positions
' whose edit flag is Appended. It then overwrites those positions in order with the named source
' entries. Both paths pass every item through ConvertItem, which sets the edit flag, copies the
' name and password fields and switches on a fixed set of print, send and function permissions.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace Thm3Ph10ToV40.Auth
    ''' <summary>
    ''' Thames3 Auth差分データクラス
    ''' </summary>
    ''' <remarks>Thames3 Auth->Unity Auth</remarks>
    Public Class CUser

        ''' <summary>
        '''  Thames3 User情報差分データ変換
        ''' </summary>
        ''' <param name="objTigrisUserCollection">Thames3 Userコレクション</param>
        ''' <returns>変換されたUserコレクション</returns>
        ''' <remarks>Thames3 Userコレクション->Unity Userコレクション</remarks>
        Public Shared Function CreateCollection(ByVal objTigrisUserCollection As CUserDataCollection) As CUserInfoCollection
            ' Starts empty, so a source with no named users gives an empty collection, not
            ' Nothing.
            Dim objUnityUserCollection As New CUserInfoCollection
            Dim objTigrisUser As Info.CUserInfo
            Dim objUnityUser As CUserInfo

            '[ユーザー情報]の変換
            For Each objTigrisUser In objTigrisUserCollection
                ' A new target object is made for each source entry, so every added item is a
                ' separate object that ConvertItem fills.
                objUnityUser = New CUserInfo '	USER情報のクリア
                'ニックネームのない項目は変換しない
                If objTigrisUser.UserName <> "" Then
                    ' ConvertItem returns the object it was given, so the filled object itself is
                    ' added. For example, source names A, "", B give two items, A then B.
                    objUnityUserCollection.Add(ConvertItem(objTigrisUser, objUnityUser))
                End If
            Next
            Return objUnityUserCollection
        End Function

        ''' <summary>
        ''' User情報データコンバート＆差分データマージ
        ''' </summary>
        ''' <param name="objTigrisUserCollection">Thames3 Userコレクション</param>
        ''' <param name="objUnityUserCollection">Unity UserInfoコレクション</param>
        ''' <param name="intStartIndex">変換するユーザー情報の開始インデックス</param>
        ''' <returns>変換されたデータ件数</returns>
        ''' <remarks>差分データをマージする関数</remarks>
        Public Shared Function MoveCollection(ByVal objTigrisUserCollection As CUserDataCollection, _
                                         ByVal objUnityUserCollection As CUserInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer
            Dim intUserIndexCheck As Integer
            Dim intUserMoveCheckCount As Integer = 0
            ' Holds the target indexes whose flag is Appended and grows one slot at a time with
            ' ReDim Preserve. It stays Nothing when no slot qualifies, which is why it is read
            ' only behind the count check.
            Dim intUserMoveCheck() As Integer
            Dim intUserMoveCounter As Integer = 0

            '移動チェック
            With objUnityUserCollection
                ' If the start index is beyond the last slot, nothing is scanned and 0 is
                ' returned. For example, with Count 5 the start index must be 4 or less.
                If intStartIndex < .Count Then
                    For intUserIndexCheck = intStartIndex To .Count - 1
                        ' Only Appended entries are recorded, and entries with any other flag are
                        ' left untouched. For example, with Count 6, start 2 and Appended at
                        ' indexes 3 and 5, the array becomes {3, 5} and the count 2.
                        Select Case .Item(intUserIndexCheck).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intUserMoveCheck(intUserMoveCheckCount)
                                intUserMoveCheck(intUserMoveCheckCount) = intUserIndexCheck
                                intUserMoveCheckCount += 1
                            Case Else
                        End Select
                    Next
                    ' With no recorded slots the source collection is not read at all, and 0 is
                    ' returned.
                    If intUserMoveCheckCount > 0 Then
                        Dim objThames3User As Info.CUserInfo
                        For Each objThames3User In objTigrisUserCollection
                            If objThames3User.UserName <> "" Then
                                ' Each named source user fills the next recorded slot; named
                                ' users beyond the recorded slots are not merged. Slots
                                ' left over keep their Add or Insert flag.
                                If intUserMoveCounter >= intUserMoveCheckCount Then Exit For
                                ' ConvertItem rewrites the target in place and sets its flag to
                                ' Modified, so a later call over the same range no longer picks
                                ' this slot.
                                ConvertItem(objThames3User, .Item(intUserMoveCheck(intUserMoveCounter)))
                                intUserMoveCounter += 1
                            End If
                        Next
                    End If
                End If
            End With

            ' The count of slots actually filled, bounded by both the recorded slots and the named
            ' source users. For example, two slots and three named users give 2.
            Return intUserMoveCounter
        End Function

        ''' <summary>
        ''' User情報差分データ変換
        ''' </summary>
        ''' <param name="objTigrisUser">Thames3 User情報</param>
        ''' <param name="objUnityUser">Unity用のUser情報</param>
        ''' <returns>変換されたUser情報</returns>
        ''' <remarks>Thames3 User情報->Unity User情報変換作業</remarks>
        Public Shared Function ConvertItem(ByVal objTigrisUser As Info.CUserInfo, ByRef objUnityUser As CUserInfo) As CUserInfo
            '項目の削除をチェックする
            With objUnityUser
                ' Both methods of this class skip unnamed users before calling, so through them
                ' the flag always ends up Modified. Deleted results only when a caller passes a
                ' user with an empty name.
                If objTigrisUser.UserName = "" Then
                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                Else
                    .EditFlag = CEnumDefine.EEditFlag.Modified
                End If
                '[ユーザー名]と[パスワード]
                With .AuthUserSetting
                    ' Name, password and e-mail are copied as they are, with no trimming or
                    ' checking.
                    .UserName = objTigrisUser.UserName
                    .Password = objTigrisUser.UserPassword
                    .Address = objTigrisUser.EMail
                End With
                With .AuthUserSetting
                    ' Every converted user gets the same full set of print, send and function
                    ' permissions. No source field affects them.
                    .ColorPrint.IsPrint = True
                    .BwPrint.IsPrint = True
                    .ColorSend.IsSend = True
                    With .FunctionLimit
                        .IsEnablePrint = True
                        .IsEnableScan = True
                        .IsEnableCopy = True
                        .IsEnableFaxSend = True
                        .IsEnableBox = True
                        .IsEnablePrintSend = True
                    End With
                End With
            End With
            ' Returns the object passed in, which lets CreateCollection add it in one expression
            ' while MoveCollection ignores the result.
            Return objUnityUser
        End Function
    End Class
    ''' <summary>
    ''' Thames3 Track差分データクラス
    ''' </summary>
    ''' <remarks>Thames3 Auth->Unity Auth</remarks>
    Public Class CTrack

        ''' <summary>
        ''' Thames3 Track情報差分データ変換する
        ''' </summary>
        ''' <param name="objTigrisTrackCollection">Thames3 Trackコレクション</param>
        ''' <returns>変換されるTrackコレクション</returns>
        ''' <remarks>Thames3 Trackコレクション->Unity Trackコレクション</remarks>
        Public Shared Function CreateCollection(ByVal objTigrisTrackCollection As CTrackDataCollection) As CTrackInfoCollection
            Dim objUnityTrackCollection As New CTrackInfoCollection
            Dim objTigrisTrack As Info.CTrackInfo
            Dim objUnityTrack As CTrackInfo

            '[ユーザー情報]の変換
            For Each objTigrisTrack In objTigrisTrackCollection
                ' Same pattern as for users: a new target for each entry, and tracks with an empty
                ' name are not converted.
                objUnityTrack = New CTrackInfo '	Track情報のクリア
                'ニックネームのない項目は変換しない
                If objTigrisTrack.TrackName <> "" Then
                    objUnityTrackCollection.Add(ConvertItem(objTigrisTrack, objUnityTrack))
                End If
            Next
            Return objUnityTrackCollection
        End Function

        ''' <summary>
        ''' Track情報差分データコンバート＆マージ
        ''' </summary>
        ''' <param name="objTigrisTrackCollection">Thames3 Trackコレクション</param>
        ''' <param name="objUnityTrackCollection">Unity UserTrackコレクション</param>
        ''' <param name="intStartIndex">変換するTrack情報の開始インデックス</param>
        ''' <returns>変換されたデータ件数</returns>
        ''' <remarks>差分データをマージする関数</remarks>
        Public Shared Function MoveCollection(ByVal objTigrisTrackCollection As CTrackDataCollection, _
                                         ByVal objUnityTrackCollection As CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer
            Dim intTrackIndexCheck As Integer
            Dim intTrackMoveCheckCount As Integer = 0
            Dim intTrackMoveCheck() As Integer
            Dim intTrackMoveCounter As Integer = 0

            '移動チェック
            With objUnityTrackCollection
                ' Mirrors the user merge: Appended slots from the start index are recorded, then
                ' filled in order by named tracks until either the slots or the tracks run out.
                If intStartIndex < .Count Then
                    For intTrackIndexCheck = intStartIndex To .Count - 1
                        Select Case .Item(intTrackIndexCheck).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intTrackMoveCheck(intTrackMoveCheckCount)
                                intTrackMoveCheck(intTrackMoveCheckCount) = intTrackIndexCheck
                                intTrackMoveCheckCount += 1
                            Case Else
                        End Select
                    Next
                    If intTrackMoveCheckCount > 0 Then
                        Dim objThames3Track As Info.CTrackInfo
                        For Each objThames3Track In objTigrisTrackCollection
                            If objThames3Track.TrackName <> "" Then
                                If intTrackMoveCounter >= intTrackMoveCheckCount Then Exit For
                                ' The slot's flag becomes Modified, so a repeated scan of this
                                ' range skips it.
                                ConvertItem(objThames3Track, .Item(intTrackMoveCheck(intTrackMoveCounter)))
                                intTrackMoveCounter += 1
                            End If
                        Next
                    End If
                End If
            End With

            ' For example, one recorded slot and four named tracks return 1.
            Return intTrackMoveCounter
        End Function

        ''' <summary>
        ''' Track情報差分データ変換
        ''' </summary>
        ''' <param name="objTigrisTrack">Thames3 Track情報</param>
        ''' <param name="objUnityTrack">Unity用のTrack情報</param>
        ''' <returns>変換されたTrack情報</returns>
        ''' <remarks>Thames3 Track情報->Unity Track情報変換作業</remarks>
        Public Shared Function ConvertItem(ByVal objTigrisTrack As Info.CTrackInfo, ByRef objUnityTrack As CTrackInfo) As CTrackInfo
            '項目の削除をチェックする
            With objUnityTrack
                ' The callers in this class pass only named tracks, so through them the result is
                ' always Modified.
                If objTigrisTrack.TrackName = "" Then
                    .EditFlag = CEnumDefine.EEditFlag.Deleted
                Else
                    .EditFlag = CEnumDefine.EEditFlag.Modified
                End If
                '[Track ID]と[パスワード]
                .TrackSetting.TrackName = objTigrisTrack.TrackName
                .TrackSetting.TrackPassword = objTigrisTrack.TrackPassword
                ' The allowance text decides the total-print limit. For example, "0" turns the
                ' limit off, "500" turns it on with LimitValue 500, and "abc" turns it off.
                If IsNumeric(objTigrisTrack.MaxAllowance) Then
                    If CInt(objTigrisTrack.MaxAllowance) = 0 Then
                        .TrackSetting.TotalPrint.IsLimitOn = False
                    Else
                        .TrackSetting.TotalPrint.IsLimitOn = True
                        ' CInt rounds fractional text to even, so "12.5" gives 12 and "12.7" gives
                        ' 13.
                        .TrackSetting.TotalPrint.LimitValue = CInt(objTigrisTrack.MaxAllowance)
                    End If

                Else
                    ' LimitValue is written only when the limit is on, so otherwise it keeps
                    ' whatever the target already held.
                    .TrackSetting.TotalPrint.IsLimitOn = False
                End If
                With .TrackSetting
                    ' Colour print, black-and-white print and colour send are switched on for
                    ' every track, whatever the source holds.
                    .ColorPrint.IsPrint = True
                    .BwPrint.IsPrint = True
                    .ColorSend.IsSend = True

                End With
            End With
            ' The same object that was passed in, already filled.
            Return objUnityTrack
        End Function
    End Class

End Namespace
