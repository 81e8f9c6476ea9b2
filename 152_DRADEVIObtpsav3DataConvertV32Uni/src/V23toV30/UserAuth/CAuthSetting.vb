' Forwards V23-to-V30 conversion of the authentication setting, and of one Active Directory domain
' info object, to the same-named class in DataConvertV30.UnityToUnity.V23toV30.UserAuth, adding no
' logic of its own.
Namespace V23toV30.UserAuth
Public Class CAuthSetting
    ''' <summary>Convert函数体</summary>
    ''' <param name="source">原数据</param>
    ''' <param name="dest">目标数据，将被覆盖</param>
    ''' <returns>目标数据</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' source and the ByRef dest pass straight through, and the result is the delegate's.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>Convert函数体</summary>
    ''' <param name="source">原数据</param>
    ''' <param name="dest">目标数据，将被覆盖</param>
    ''' <returns>目标数据</returns>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts one CActiveDirectoryDomainInfo rather than a collection; source and dest are
        ' forwarded as given, and the delegate's result is returned.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function

End Class
End Namespace
