' Converts IP filtering settings from V511s to V23 by way of V30. The caller's destination is
' given only to the V30-to-V23 step.
Imports v23OBJ = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v4OBJ = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports v30CNV = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V511stoV23.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' The V30 intermediate is built with Nothing as its destination and is discarded after the
        ''' V23 conversion.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4OBJ.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v23OBJ.Device.AdminSetting.Network.CIPFiltering) As v23OBJ.Device.AdminSetting.Network.CIPFiltering
            Return v30CNV.V30toV23.Admin.CIPFiltering.ConvertItem(V511stoV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Despite the parameter name, this takes one address-range parameter object and returns a
        ''' newly converted V23 object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4OBJ.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v23OBJ.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v30CNV.V30toV23.Admin.CIPFiltering.ConvertList(V511stoV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function

    End Class
End Namespace
