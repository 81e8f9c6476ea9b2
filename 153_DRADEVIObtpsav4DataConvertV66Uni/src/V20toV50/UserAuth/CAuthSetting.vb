' Converts V20 authentication settings and Active Directory domain info to V50 through V23 and
' V30. Each method nests the V20toV23 and V23toV30 calls with Nothing as destination. It then
' passes the V30 result and the caller's dest to the V30toV50 converter.
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50.UserAuth
''' <summary>
''' Holds the two authentication conversions, which share the same three-stage shape.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' Convert for Item
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertItem(ByVal source As DataV20.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As DataV50.Device.UserAuth.CAuthSetting) As DataV50.Device.UserAuth.CAuthSetting
        ' The V23 value is only an argument to the V23toV30 converter, and the V30 setting it
        ' returns is kept for the final hop.
        Dim objV30 As DataObjectV30.Device.UserAuth.CAuthSetting = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
        ' The caller's dest is passed ByRef to the V30toV50 converter, and its result is returned.
        Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
    End Function


    ''' <summary>
    ''' Convert for List CActiveDirectoryDomainInfo
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertList(ByVal source As DataV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As DataV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Domain info takes the same nested V20toV23 and V23toV30 route, with Nothing as
        ' destination at both stages.
        Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
        ' Only this final hop receives the caller's dest.
        Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(objV30, dest)
    End Function

End Class
End Namespace
