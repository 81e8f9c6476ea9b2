' Forwards V23 authentication settings, and their Active Directory domain info, to the matching
' V23toV30 converter in DataConvertV30. The V30 objects it returns are passed back unchanged. KmV1
' is only an alias for the V30 UserAuth namespace and shortens the domain info types.
Imports KmV1 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Namespace V23toV30.UserAuth

    ''' <summary>
    ''' Convert Authen Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' convert CAuthSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting,
                                           ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' convert List
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                           ByRef dest As KmV1.Parameter.CActiveDirectoryDomainInfo) As KmV1.Parameter.CActiveDirectoryDomainInfo

            ' This ConvertList also takes dest and hands it to the library along with the source,
            ' unlike the ConvertList wrappers for IP filtering and weekly timer.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class
End Namespace
