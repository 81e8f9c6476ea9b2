' Converts V41 authentication settings and Active Directory domain entries into v2 DataObject
' types. Each call is forwarded to the same-named member of
' DataConvertV41.UnityToUnity.V41toV20.UserAuth.CAuthSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2

Namespace V41toV20.UserAuth
  '''<summary>
  '''ユーザー認証情報の変換を行います。
  '''</summary>
  Public Class CAuthSetting

#Region "コンストラクタ"

    Public Sub New()

    End Sub

#End Region

#Region "フィビー型への変換"

    '''<summary>
    '''認証設定情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting

      ' dest is ByRef, so the callee can hand the caller a replacement object as well as the
      ' returned one.
      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    '''<summary>
    '''ActiveDirectoryドメイン設定情報を一覧用から詳細用に変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' Here a domain entry converts to the same kind of entry, whereas the V40-to-V42 path turns
      ' it into CAuthenticationServerInfo.
      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CAuthSetting.ConvertList(source)

    End Function

#End Region

  End Class

End Namespace
