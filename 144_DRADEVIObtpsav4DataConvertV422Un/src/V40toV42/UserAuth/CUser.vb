' Converts V40 user records and their authentication settings into V42 types by forwarding every
' call to the same-named member of DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser. It covers
' the user collection, single user entries, user authentication settings and the per-function and
' copy-count counters. No state is shared between calls. Collections can be produced fresh with
' CreateCollection, or written into a caller-held list through MoveCollection, which takes a start
' index and returns the callee's Integer.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V40toV42.UserAuth
  '''<summary>
  '''ユーザー認証情報の変換を行います。
  '''</summary>
  Public Class CUser

#Region "コンストラクタ"

    ''' <summary>
    ''' No fields are declared, so instances are empty; the converters are all Shared.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "フィビー型への変換"

#Region "ユーザー情報"

#Region "コレクション"

    '''<summary>
    '''コレクションを新規作成します。
    '''</summary>
    '''<param name="sourceList">変換対象のデータ</param>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As DataObjectV42.Device.UserAuth.CUserInfoCollection

      ' The full DataConvertV42 path keeps this from binding to this same CUser class, which would
      ' cause endless recursion.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    '''<summary>
    '''コレクションを変換します。
    '''</summary>
    '''<param name="sourceList">変換対象のデータ</param>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

      ' Because destList is ByRef, a replacement list from the callee can flow back to the caller,
      ' provided the callee also takes it by reference.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

    End Function

#End Region

    '''<summary>
    '''ユーザー情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo,
                                                 ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo) As DataObjectV42.Device.UserAuth.CUserInfo

      ' dest is ByVal, so the caller's reference can't be swapped out here; a newly built V42
      ' entry is visible only through the return value.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.ConvertItem(source, dest)

    End Function

#End Region

#Region "認証項目設定情報"

    '''<summary>
    '''パラメータを変換します。
    '''</summary>
    '''<param name="source">変換対象</param>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

      ' The settings object is passed through with dest by reference, and the result is returned
      ' with no further change.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

#End Region

#Region "機能別カウンター"

    '''<summary>
    '''機能別カウンター情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

      ' This has the same signature as CTrack.ConvertTypeCounter in this namespace but routes to
      ' the CUser converter, so the two are not interchangeable even though their types match.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

#End Region

#Region "部数情報"

    '''<summary>
    '''部数情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter,
                                                        ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter


      ' Returns the callee's converted size counter as is; dest is ByRef, so the callee may also
      ' replace the caller's object.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

#End Region

#End Region

  End Class

End Namespace
