' Converts v3.1 authentication settings and Active Directory domain information to v3.0 by
' forwarding each call to the same-named method of
' v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.UserAuth
''' <summary>
''' クラス名:CAuthSetting
''' 
''' Kernel層データオブジェクト（バージョン3.0）
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' CAuthSetting.ConvertItemメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) As DataObjectV30.Device.UserAuth.CAuthSetting
        ' dest is ByRef, so an object the library assigns to it also reaches the caller's
        ' variable.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' CAuthSetting.ConvertListメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Takes one CActiveDirectoryDomainInfo and returns one, with no dest argument to fill.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
    End Function
End Class
End Namespace
