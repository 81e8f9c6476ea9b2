' Converts V3.1 user-authentication settings into their V4.1 counterparts by passing every public
' call, with its arguments unchanged, to the same-named method of the DataConvertV41 V31toV41
' UserAuth CAuthSetting class, so the conversion logic itself lives there. The converting members
' are shared and keep no state, and callers pick an overload by the source type. A private helper
' rewrites an edit flag in place.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V31toV41.UserAuth

''' <summary>
''' Holds only shared members, so it is used without creating an instance.
''' </summary>
Public Class CAuthSetting

#Region "Convert"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     認証設定を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>認証設定情報(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

        ' dest is forwarded ByRef, so if the delegate replaces it, the caller's variable receives
        ' the new object as well as the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     Active Directory ドメイン情報リストを変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>Active Directory ドメイン情報リスト(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Of the three ConvertList overloads, this is the only one that takes a destination, and
        ' it returns an Active Directory domain info object rather than authentication server
        ' info.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CAuthSetting.ConvertList(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     認証サーバ設定情報を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <returns>認証サーバ設定情報(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' The two single-argument ConvertList overloads both yield authentication server info. The
        ' compiler chooses between them by whether the source is a server setting or an Active
        ' Directory domain info.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CAuthSetting.ConvertList(source)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     認証サーバ設定情報を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <returns>認証サーバ設定情報(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Has the same result type as the server-setting overload, but builds it from an Active
        ' Directory domain info source.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CAuthSetting.ConvertList(source)

    End Function

#End Region

#Region "Method"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     編集フラグを設定します。
    ''' </summary>
    ''' <param name="enmEditFlag">[IN/OUT]編集フラグ</param>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag)

        ' Works on the caller's variable through ByRef. A Deleted flag becomes Appended, so
        ' Deleted in gives Appended out, and any other value, Modified included, is left
        ' unchanged.
        Select Case (enmEditFlag)

            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

        End Select

    End Sub

#End Region

End Class

End Namespace
