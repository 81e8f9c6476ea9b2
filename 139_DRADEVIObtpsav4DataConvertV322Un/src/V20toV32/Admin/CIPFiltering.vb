Imports System
Imports System.Collections.Generic


Imports DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity


Namespace V20toV32.Admin
    ''' <summary>
    ''' IP filtering class converting from version [2.20] to [3.22]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert IPFiltering SettingItem: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">SettingItem [2.20] need convert</param>
        ''' <param name="dest">SettingItem [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>SettingItem [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' Uses the v3 DataConvertV32 converter and returns DataObjectV32 types, while the
            ' V20toV40 CIPFiltering class returns DataObjectV40 ones, so choose the class by the
            ' target type. dest is forwarded ByRef.
            Dim abc As DataObjectV32.Device.AdminSetting.Network.CIPFiltering = DataConvertV32.V20toV32.Admin.CIPFiltering.ConvertItem(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' Convert list of IP filtering settings Item: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">Item [2.20] need convert</param>
        ''' <returns>Item [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range conversion takes no dest, so only the return value carries the
            ' result.
            Dim abc As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV32.V20toV32.Admin.CIPFiltering.ConvertList(source)
            Return abc
        End Function


    End Class
End Namespace
