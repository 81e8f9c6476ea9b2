' Converts user authentication settings and Active Directory domain information from V23 to V53.
' Each chains the v3 namespace's V23 to V30 conversion with the V30ToV53 converter. The V30
' objects exist only between the two steps, and the caller's destination is handed only to the
' second one.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23CAuthSetting = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports V30CAuthSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports V53CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
Imports V23CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V30CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V53CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV53.UserAuth


    Public Class CAuthSetting

        ''' <summary>
        ''' convert item
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <param name="dest"> </param>
        ''' <param name="IsMonochrom"></param>
        ''' <returns> </returns>
        Public Shared Function ConvertItem(ByVal source As V23CAuthSetting, _
                                           ByRef dest As V53CAuthSetting, _
                                           ByVal IsMonochrom As Boolean) As V53CAuthSetting

            Dim target As V30CAuthSetting
            ' Passing Nothing as the V30 dest keeps the caller's object out of the first step; the
            ' V30 result lives only in target.
            target = V30.CAuthSetting.ConvertItem(source, Nothing)
            ' IsMonochrom is used only by the V30 to V53 step; the first step takes no such
            ' parameter.
            Return V30ToV53.UserAuth.CAuthSetting.ConvertItem(target, dest, IsMonochrom)
        End Function

        ''' <summary>
        ''' convert list
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <param name="dest"> </param>
        ''' <returns> </returns>
        Public Shared Function ConvertList(ByVal source As V23CActiveDirectoryDomainInfo, _
                                           ByRef dest As V53CActiveDirectoryDomainInfo) As V53CActiveDirectoryDomainInfo
            Dim target As V30CActiveDirectoryDomainInfo

            ' Domain info goes through the same two steps without a monochrome flag, taking one
            ' object and returning one.
            target = V30.CAuthSetting.ConvertList(source, Nothing)
            Return V30ToV53.UserAuth.CAuthSetting.ConvertList(target, dest)
        End Function


    End Class 'CAuthSetting
End Namespace
