' Converts IP filtering settings from V612 to V23 by converting to V30 first and then applying the
' V30-to-V23 converter. No field is mapped in this class itself.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting

Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23


Namespace V612toV23.Admin

Public Class CIPFiltering

    ''' <summary>
    ''' A fresh V30 object holds the intermediate, and the caller's dest is used only by the second
    ''' stage.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As V612.Network.CIPFiltering, _
                                                  ByRef dest As V23.Network.CIPFiltering) As V23.Network.CIPFiltering
        Dim convertTmp As V30.Network.CIPFiltering = V612toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

        Return V30toV23.Admin.CIPFiltering.ConvertItem(convertTmp, dest)
    End Function


    ''' <summary>
    ''' The address-range list takes the same two steps and returns the V30 converter's new result.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As V612.Network.Parameter.CFilteringAddressRange) As V23.Network.Parameter.CFilteringAddressRange
        Dim convertTmp As V30.Network.Parameter.CFilteringAddressRange = V612toV30.Admin.CIPFiltering.ConvertList(sourceList)

        Return V30toV23.Admin.CIPFiltering.ConvertList(convertTmp)
    End Function
End Class

End Namespace
