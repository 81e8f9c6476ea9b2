' Converts V20 user-authentication settings to V30 in two hops. Each method first converts the V20
' object to its V23 form with the V20toV23 converter (DataObj232). It then hands that intermediate
' to the V23toV30 converter (DataObj30_2) together with the caller's dest. No state is kept
' between calls, and the V23 step must run first because the second converter accepts only V23
' types.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObj23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObj232 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DataObj30_2 = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV30.UserAuth

Namespace V20toV30.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' èÓïÒÇÃã§í Ççƒäi
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObj20.CAuthSetting, ByRef dest As DataObj30.CAuthSetting) As DataObj30.CAuthSetting

            ' Nothing is passed as the V23 destination, so only the caller's dest ever reaches a
            ' converter.
            Dim wkV70 As DataObj23.CAuthSetting = DataObj232.CAuthSetting.ConvertItem(source, Nothing)
            Return DataObj30_2.CAuthSetting.ConvertItem(wkV70, dest)
        End Function

        ''' <summary>
        ''' AD ActiveDirectoryDomain
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObj20.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObj30.Parameter.CActiveDirectoryDomainInfo) As DataObj30.Parameter.CActiveDirectoryDomainInfo

            ' Same two-hop order as ConvertItem, applied to Active Directory domain info.
            Dim wkV70 As DataObj23.Parameter.CActiveDirectoryDomainInfo = DataObj232.CAuthSetting.ConvertList(source, Nothing)
            Return DataObj30_2.CAuthSetting.ConvertList(wkV70, dest)
        End Function

    End Class

End Namespace
