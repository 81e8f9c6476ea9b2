' Converts authentication settings and Active Directory domain info from V23 to V41 by way of V30.
' Each method calls the V23toV30 converter in v3.DataConvertV30 with Nothing as destination, then
' the V30toV41 converter with the caller's dest.
Namespace V23toV41.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Returns the V41 setting from the second stage; since dest is ByRef, the caller sees a
    ''' replaced object only if that stage also takes dest ByRef.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting


        Dim workParameter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        workParameter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        Dim work As v4.DataObjectV41.Device.UserAuth.CAuthSetting = Nothing
        work = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertItem(workParameter, dest)

        Return work
        
    End Function

    ''' <summary>
    ''' Follows the same two-stage path as ConvertItem, but for the domain-info parameter object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim workParameter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        workParameter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

        Dim work As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        work = v4.DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertList(workParameter, dest)

        Return work

    End Function

End Class
End Namespace
