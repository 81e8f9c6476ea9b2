' Converts v2.3 IP filtering settings and filtering address ranges to v3.2. Each value passes
' through the V23toV30 converter and then the V30toV32 converter, and the second step's result is
' returned.
#Region "<Imports>"
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#Region "Components - Objects"
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports ObjV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
#End Region
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV40
#End Region

Namespace V23toV32.Admin
    Public Class CIPFiltering

#Region "ConvertItem"
        ''' <summary>
        ''' The first step is given Nothing as its destination, so the v3.0 object lives only as an
        ''' intermediate return value. dest is handed only to the second step.
        ''' </summary>
        Public Shared Function ConvertItem(source As ObjV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As ObjV32.Device.AdminSetting.Network.CIPFiltering) As ObjV32.Device.AdminSetting.Network.CIPFiltering

            Return V30toV32.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function
#End Region

#Region "ConvertFilteringAddressRange"

        ''' <summary>
        ''' This takes and returns a single CFilteringAddressRange object and has no destination
        ''' argument, so the result is whatever the V30toV32 step returns.
        ''' </summary>
        Public Shared Function ConvertList(source As ObjV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As ObjV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return V30toV32.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(source))

        End Function

#End Region
    End Class
End Namespace
