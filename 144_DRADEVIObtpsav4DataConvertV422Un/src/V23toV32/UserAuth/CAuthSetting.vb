Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.UserAuth

    ''' <summary>
    ''' Class for converting the relation between the guest user property and the custom setting property to the format of V3.2
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' convert item
        ''' </summary>
        ''' <param name="source">target item</param>
        ''' <param name="dest">initialize data</param>
        ''' <returns>Converted item</returns>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) _
                                            As psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting


            'method to store V3.0 items
            Dim v30AuthSetting As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            'convert processing to V3.0
            v30AuthSetting = v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            'convert processing to V3.2
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(v30AuthSetting, dest)


        End Function

        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <param name="source">ActiveDirectoryDomainInfo Collection before convertion</param>
        ''' <returns>ActiveDirectoryDomainInfo Collection after convertion</returns>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'method to store V3.0 items
            Dim v30ActiveDirectoryDomainInfo As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'convert processing to V3.0
            v30ActiveDirectoryDomainInfo = v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            'convert processing to V3.2
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(v30ActiveDirectoryDomainInfo, dest)
        End Function

    End Class
End Namespace
