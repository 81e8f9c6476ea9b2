' Converts V40 user-authentication settings into their V42 counterparts. Each public call is
' handed unchanged to the same-named member of
' DataConvertV42.UnityToUnity.V40toV42.UserAuth.CAuthSetting, and that result is returned as is.
' The class holds no state, so its members can be called in any order. The one decision made here
' is which overload the compiler binds, and that choice fixes the V42 type that comes back.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V40toV42.UserAuth
  '''<summary>
  '''ユーザー認証情報の変換を行います。
  '''</summary>
  Public Class CAuthSetting

#Region "コンストラクタ"

    ''' <summary>
    ''' No fields exist, so an instance carries nothing; callers reach the Shared converters through
    ''' the class name.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "フィビー型への変換"

    '''<summary>
    '''認証設定情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) As DataObjectV42.Device.UserAuth.CAuthSetting

      ' The call must keep its full DataConvertV42 path: written as CAuthSetting.ConvertItem
      ' inside this namespace, it would bind to this very method and recurse without end.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    '''<summary>
    '''ActiveDirectoryドメイン設定情報を一覧用から詳細用に変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' Given a dest argument, a V40 domain entry becomes a V42 CActiveDirectoryDomainInfo. The
      ' one-argument overload for the same source type returns CAuthenticationServerInfo instead,
      ' so the number of arguments decides the result type.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CAuthSetting.ConvertList(source, dest)

    End Function

#Region "サーバー設定情報"

    ''' <summary>
    ''' A V40 server setting and a V40 domain entry both come back as CAuthenticationServerInfo, and
    ''' the static type of source picks between them.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CAuthSetting.ConvertList(source)

    End Function

#End Region

#Region "ActiveDirecotry設定情報"

    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

      ' The callee's result is returned unchanged, with no check here.
      Return DataConvertV42.UnityToUnity.V40toV42.UserAuth.CAuthSetting.ConvertList(source)

    End Function

#End Region

#End Region

#Region "編集区分の対応表"

    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag)

      Select Case enmEditFlag
          'デフォルト
        Case Is = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
          enmEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
      End Select

    End Sub

#End Region

  End Class

End Namespace
