Option Strict Off
Option Explicit On
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.UserAuth
    ''' <summary>
    ''' V30-to-V23 front for authentication settings. The V30 conversion library does the mapping.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert item CAuthSetting from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CAuthSetting by type V30</param>
        ''' <param name="dest">Item CAuthSetting by type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) As DataObjectV23.Device.UserAuth.CAuthSetting
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Convert CActiveDirectoryDomainInfo from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CActiveDirectoryDomainInfo by type V30</param>
        ''' <returns>Item CActiveDirectoryDomainInfo by type V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts one Active Directory domain entry, not a list, despite the name.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class


End Namespace
