Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.Admin

''' <summary>
''' Class for setting IP filtering
''' </summary>
Public Class CIPFiltering

#Region " Functions "

    ''' <summary>
    ''' convert item
    ''' </summary>
    ''' <param name="source">target item</param>
    ''' <param name="dest">initialize data</param>
    ''' <returns>Converted item</returns>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
                                       As psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering


        'method to store V3.0 items
        Dim v30CIPFiltering As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        'convert processing to V3.0
        v30CIPFiltering = v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

        'convert processing to V3.2
        Return v4.DataConvertV422.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(v30CIPFiltering, dest)


    End Function

    ''' <summary>
    ''' Convert List
    ''' </summary>
    ''' <param name="source">IP adress Collection before convertion</param>
    ''' <returns>IP address VariableParameter after convertion</returns>
    Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The inner call turns the V2.3 range into the V3.0 type, and the outer call turns that
        ' into V3.2. The V3.0 object lives only between the two calls and is neither kept nor
        ' returned.
        Return v4.DataConvertV422.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
    End Function

#End Region

End Class
End Namespace
