Option Explicit On
Option Strict On

Namespace V20toV322.Admin

    ''' <summary>
    '''     CIPFiltering v4.22 object
    ''' </summary>
    ''' <remarks>
    '''     Define a CIPFiltering object for psa-v4.22,
    '''     based on CIPFiltering of psa-v4.0
    ''' </remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Converts one IP filtering setting by chaining V20 to V23, V23 to V40 and V40 to V322.
        ''' The two intermediate objects are always new; dest is handed only to the final step, and
        ''' that step's result is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) _
                 As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Dim V23Obj As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim V40Obj As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            'V23 -> V40
            V40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(V23Obj, Nothing)
            'V40 -> V322
            Return v4.DataConvertV345.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(V40Obj, dest)

        End Function 'ConvertItem


        ''' <summary>
        ''' convert from V2 object to V322 list, adding new object to list
        ''' </summary>
        ''' <param name="source">V20 object</param>
        ''' <returns>V322 object</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim result As v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim V23Obj As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim V40obj As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds its result from the previous one, so the address range passes
            ' through V23 and V40 before reaching V322. No dest is taken, and the last step
            ' supplies the returned object.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            V40obj = v4.DataConvertV345.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(V23Obj)
            result = v4.DataConvertV345.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(V40obj)
            Return result
        End Function 'ConvertList

    End Class 'CIPFiltering
End Namespace
