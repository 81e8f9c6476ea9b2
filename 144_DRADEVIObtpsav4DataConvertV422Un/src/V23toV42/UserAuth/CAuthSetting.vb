' Converts user authentication settings and Active Directory domain info from the v2.3 object
' model to v4.2 by delegating to the same-named methods of the v4 class
' V23toV42.UserAuth.CAuthSetting. Both methods take a ByRef target, assign it the delegated result
' and return that same object.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV42.UserAuth
Public Class CAuthSetting

#Region "CAuthSetting変換"
    ''' <summary>
    ''' AuthSettingのアイテム変換
    ''' </summary>
    ''' <param name="source">移行元CAuthSetting</param>
    ''' <param name="dest">移行先CAuthSetting</param>
    ''' <returns>移行先CAuthSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v4.DataObjectV42.Device.UserAuth.CAuthSetting) As v4.DataObjectV42.Device.UserAuth.CAuthSetting

        ' The caller's dest variable is overwritten with the delegated result, so a new object
        ' returned there replaces the one passed in.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
        Return dest
    End Function
#End Region

#Region "CActiveDirectoryDomainInfoのリスト変換"
    ''' <summary>
    ''' CActiveDirectoryDomainInfoのアイテム変換
    ''' </summary>
    ''' <param name="source">移行ADInfo</param>
    ''' <param name="dest">移行先ADInfo</param>
    ''' <returns>移行先ADInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                       ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Despite its name this converts a single domain info object, not a list.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.UserAuth.CAuthSetting.ConvertList(source, dest)

        Return dest
    End Function
#End Region
End Class
End Namespace
