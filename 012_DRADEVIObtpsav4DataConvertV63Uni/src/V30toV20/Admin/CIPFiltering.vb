' Converts IP filtering settings from the V30 model to V20 through an intermediate V23 object. It
' uses this assembly's V30-to-V23 converter first and then the v2 library's V23-to-V20 converter,
' holding no state.
Imports v2Network = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports v3Network = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports v2NetworkV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports v30toV23 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23

Namespace V30toV20.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Only the second stage receives dest, which is ByRef, so an object it assigns reaches the
    ''' caller.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3Network.CIPFiltering _
                                     , ByRef dest As v2Network.CIPFiltering) As v2Network.CIPFiltering

        Dim v23Item As v2NetworkV23.CIPFiltering = v30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23Item, dest)

    End Function

    ''' <summary>
    ''' The address-range value is converted in the same two steps, with no destination to reuse.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v3Network.Parameter.CFilteringAddressRange _
                                     ) As v2Network.Parameter.CFilteringAddressRange

        Dim v23Tmp As v2NetworkV23.Parameter.CFilteringAddressRange = v30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23Tmp)

    End Function

End Class
End Namespace
