' Converts Unity authentication user records into Tigris user items, either into a new collection
' or into reusable slots of an existing one. CreateCollection and MoveCollection both keep only
' records flagged Appended, Registered or Modified, and pass each one to ConvertItem. ConvertItem
' applies defaults, adjusts the edit flag, and copies the user name, password and address.
' MoveCollection first gathers the Empty or Delete slots from the start index onward, then fills
' them in order and returns how many it filled.
Option Strict On
Option Explicit On

Imports UnityCommon = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports UnityUserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Imports PsaCommon = DRADEVIO.PSA.Common
Imports TigrisAuthInfo = DRADEVIO.PSA.Tigris.Auth.Data.Info
Imports TigrisAuth = DRADEVIO.PSA.Tigris.Auth.Data

Namespace UnityToTigris.V2toV1.Auth
''' <summary>
''' Holds only shared functions and no fields, so calls share no state.
''' </summary>
Public Class CUser

#Region "public method"
    ''' <summary>
    ''' 認証ユーザー情報コレクションを生成する
    ''' </summary>
    ''' <param name="objUnityUserCollection">Unity側認証ユーザー情報コレクション</param>
    ''' <returns>
    ''' Tigris側認証ユーザー情報コレクション
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objUnityUserCollection As UnityUserAuth.CUserInfoCollection) As TigrisAuth.CUserDataCollection

        ' Tigris側コレクション生成
        Dim objTigrisUserCollection As New TigrisAuth.CUserDataCollection
        Dim objTigrisUser As TigrisAuthInfo.CUserInfo

        ' An empty source gives an empty collection; records with other flags are skipped, so the
        ' output can be shorter than the input.
        For Each objUnityUser As UnityUserAuth.CUserInfo In objUnityUserCollection

            ' tigrisユーザー情報作成
            objTigrisUser = New TigrisAuthInfo.CUserInfo

            ' 編集がある場合 
            With objUnityUser
                Select Case .EditFlag
                    ' 新規・ノーマル・修正の場合
                    Case UnityCommon.CEnumDefine.EEditFlag.Appended, _
                         UnityCommon.CEnumDefine.EEditFlag.Registered, _
                         UnityCommon.CEnumDefine.EEditFlag.Modified


                        ' ユーザー情報コレクションに追加する   
                        objTigrisUserCollection.Add(ConvertItem(objUnityUser, objTigrisUser))
                End Select

            End With

        Next

        Return objTigrisUserCollection

    End Function


    ''' <summary>
    ''' 認証ユーザー情報コレクションをコピーする
    ''' </summary>
    ''' <param name="objUnityUserCollection">Unity側認証ユーザー情報コレクション</param>
    ''' <param name="objTigrisUserCollection">Tigrisデータコレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objUnityUserCollection As UnityUserAuth.CUserInfoCollection, _
                                          ByVal objTigrisUserCollection As TigrisAuth.CUserDataCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim intloop As Integer
        Dim intTargetIndex As Integer = 0
        Dim aryTargetIndex() As Integer = Nothing
        Dim intSourceIndex As Integer = 0

        ' Tigris側ユーザー情報コレクション更新
        If intStartIndex < objTigrisUserCollection.Count Then
            ' Slots before intStartIndex are never examined, and a start at or past Count skips
            ' all work and returns 0.
            With objTigrisUserCollection
                For intloop = intStartIndex To .Count - 1

                    ' Example: Count 3, start 1, with only item 2 Empty or Delete, gives
                    ' aryTargetIndex {2} and intTargetIndex 1.
                    Select Case .Item(intloop).EditFlag
                        Case PsaCommon.CEnumDefine.EDirtyFlag.Empty, _
                             PsaCommon.CEnumDefine.EDirtyFlag.Delete
                            ReDim Preserve aryTargetIndex(intTargetIndex)
                            aryTargetIndex(intTargetIndex) = intloop
                            intTargetIndex = intTargetIndex + 1
                    End Select

                Next

                ' Each converted user takes the next collected slot. Conversion stops once the
                ' free slots found are used up.
                If intTargetIndex > 0 Then
                    ' UnityToTigrisUserInfoへ変換
                    For Each objUnityUser As UnityUserAuth.CUserInfo In objUnityUserCollection

                        ' This check comes before the flag test, so the loop ends as soon as every
                        ' slot is used, even when ineligible records remain; in the example, the
                        ' second eligible record is never converted and 1 is returned.
                        If intSourceIndex >= intTargetIndex Then Exit For

                        ' 編集がある場合
                        Select Case objUnityUser.EditFlag

                            ' 新規・ノーマル・修正の場合
                            Case UnityCommon.CEnumDefine.EEditFlag.Appended, _
                                 UnityCommon.CEnumDefine.EEditFlag.Registered, _
                                 UnityCommon.CEnumDefine.EEditFlag.Modified

                                ' ユーザー情報を上書きする 
                                ConvertItem(objUnityUser, objTigrisUserCollection.Item(aryTargetIndex(intSourceIndex)))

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
    ''' ユーザー一件コピーする
    ''' </summary>
    ''' <param name="objUnityUser">Unity認証ユーザーデータ</param>
    ''' <param name="objTigrisUser">Tigris認証ユーザーデータ</param>
    ''' <returns>UserInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objUnityUser As UnityUserAuth.CUserInfo, _
                                       ByRef objTigrisUser As TigrisAuthInfo.CUserInfo) As TigrisAuthInfo.CUserInfo

        ' SetDefault runs before the flag check and the assignments below, so those assignments
        ' override whatever it sets; the same object passed in is returned.
        With objTigrisUser

            ' デフォルト値に設定 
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

            ' ユーザー名 
            .UserName = objUnityUser.AuthUserSetting.UserName

            ' パスワード 
            .UserPassword = objUnityUser.AuthUserSetting.Password

            ' E-mail
            .EMail = objUnityUser.AuthUserSetting.Address


        End With

        ' Returning the same target lets CreateCollection add it directly, while MoveCollection
        ' ignores the return value.
        Return objTigrisUser
    End Function

#End Region

End Class
End Namespace
