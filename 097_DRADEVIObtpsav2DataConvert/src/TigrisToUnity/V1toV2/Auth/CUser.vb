Option Explicit On 
Option Strict On

Imports DRADEVIO.PSA.Tigris.Auth.Data
Imports DRADEVIO.PSA.Tigris.Auth.Data.Info

Namespace TigrisToUnity.V1toV2.Auth

  ''' <summary>
  ''' Userのコレクション
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CUser

#Region "作成"
    ''' <summary>
    ''' collection作成
    ''' </summary>
    ''' <param name="objTigrisUserCollection">Tigrisのデータ</param>
    ''' <returns>Unityのデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal objTigrisUserCollection As CUserDataCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

      ' 変換先データの型
      Dim objUnityUserCollection As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
      Dim objUnityUser As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

      ' 順次、変換
      For Each objTigrisUser As CUserInfo In objTigrisUserCollection
        ' 変換先データ作成
        objUnityUser = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo()

        ' 操作権限に応じた変換
        If objTigrisUser.UserName <> "" Then
          ' Accounts with an empty or Nothing name are skipped, so the result can be shorter than
          ' the source.
          objUnityUserCollection.Add(ConvertItem(objTigrisUser, objUnityUser))
        End If

      Next

      Return objUnityUserCollection

    End Function
#End Region

#Region "移動"
    ''' <summary>
    ''' collectionの内容を変更する
    ''' </summary>
    ''' <param name="objTigrisUserCollection">Tigrisのcollection</param>
    ''' <param name="objUnityUserCollection">Unityのcollection</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal objTigrisUserCollection As CUserDataCollection, _
          ByVal objUnityUserCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
          ByVal intStartIndex As Integer) As Integer
      Dim i As Integer

      Dim objTigrisUser As CUserInfo = Nothing

      Dim intInvalidIndex() As Integer = Nothing

      Dim intChangeCount As Integer = 0
      Dim intCollectionCount As Integer = 0
      ' 新規追加済みの件数を除くための値

      ' 新しい分のみ調査
      With objUnityUserCollection
        If intStartIndex <= .Count - 1 Then
          For i = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                ' 変換元が無効な場合は除く
              Case Else
                Continue For
            End Select
            ' Records, in order, the index of each NotRegistered or Registered slot from
            ' intStartIndex on.
            ReDim Preserve intInvalidIndex(intChangeCount)
            intInvalidIndex(intChangeCount) = i
            intChangeCount += 1
          Next

          If intChangeCount > 0 Then
            ' Source accounts with a non-empty name fill the recorded slots in order, and the
            ' number of slots written is returned. Each filled slot becomes Modified, so a later
            ' run does not pick it again.
            For Each objTigrisUser In objTigrisUserCollection
              If objTigrisUser.UserName <> "" Then
                If intCollectionCount >= intChangeCount Then Exit For
                ' 変換元・先が無効でないものだけ
                ConvertItem(objTigrisUser, _
                      .Item(intInvalidIndex(intCollectionCount)))
                intCollectionCount += 1
              End If
            Next
          End If
        End If
      End With
      ' End 新しい分のみ調査

      Return intCollectionCount
    End Function
#End Region

#Region "データ移行"
    ''' <summary>
    ''' データ変換
    ''' </summary>
    ''' <param name="objTigrisUser">Tigrisのデータ</param>
    ''' <param name="objUnityUser">Unityのデータ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objTigrisUser As CUserInfo, _
          ByRef objUnityUser As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

      With objUnityUser
        ' EditFlag反映
        If objTigrisUser.UserName = "" Then
          ' In VB, a name that is empty or Nothing compares equal to "". Both callers skip such
          ' accounts, so from them the flag is always Modified.
          .EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
        Else
          .EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
        End If

        ' Only the name, password and e-mail address are taken from the source account.
        With .AuthUserSetting
          ' ユーザ名
          .UserName = objTigrisUser.UserName
          ' ユーザパスワード
          .Password = objTigrisUser.UserPassword
          ' E-mail
          .Address = objTigrisUser.EMail
        End With

        ' 制限にかかわらず許可するようにする
        ' color/blackPrint, color send, FunctionLimit
        With .AuthUserSetting
          ' Every print, send and function right is granted, whatever the source account held.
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

      Return objUnityUser
    End Function

#End Region

  End Class

End Namespace
