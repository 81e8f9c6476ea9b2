' Converts authentication settings and Active Directory domain info from V23 to V65 by way of V30.
' Each method uses the V23toV30 converter to get a V30 object and passes it to the V30toV65
' converter, whose result it returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports System.Xml.Serialization

Namespace V23toV65.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsMonochrom is used only by the V30toV65 step. The first step gets Nothing as destination,
    ''' so dest is used only in the second step.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
        Dim ConvertAuthDevice23 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Dim ConvertAuthDevice23To30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting
        Dim ConvertAuthDevice65V30 As V30toV65.UserAuth.CAuthSetting
        ConvertAuthDevice23 = ConvertAuthDevice23To30.ConvertItem(source, Nothing)
        Return ConvertAuthDevice65V30.ConvertItem(ConvertAuthDevice23, dest, IsMonochrom)
    End Function

    ''' <summary>
    ''' Despite its name, this converts a single CActiveDirectoryDomainInfo. Its V65 types come from
    ''' the Imports, and the caller's dest is given only to the second stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Dim obj23ADD As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim obj23ADD30 As v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting
        Dim objv65ADD As V30toV65.UserAuth.CAuthSetting

        obj23ADD = obj23ADD30.ConvertList(source, Nothing)
        Return objv65ADD.ConvertList(obj23ADD, dest)

    End Function
End Class
End Namespace
