' Converts V53 network IP filtering settings and filtering address ranges to the ver.20 format by
' passing them through the ver.30 and ver.23 converters in turn. No field is mapped here, and only
' the final V23toV20 step receives the caller's objects.
Namespace V53toV20.Admin
    ''' <summary>
    ''' [Name]      CIPFiltering
    ''' [Function]  Convert DataObjectV53.Device.AdminSetting.Network to DataObject (ver.20) Device.AdminSetting.Network
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' Public Function Convert Item
        ''' </summary>
        ''' <param name="source">DataObjectV53.Device.AdminSetting.Network.CIPFiltering</param>
        ''' <param name="dest">DataObject.Device.AdminSetting.Network.CIPFiltering (ver.20)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                             ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                            ) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            '---- Convert ver.53 -> 30
            Dim src30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim tmp30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate destinations start as Nothing, and only the result each step
            ' returns is passed on to the next step.
            tmp30 = DataConvertV612.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, src30)

            '---- Convert ver.30 -> 23
            Dim src23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim tmp23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The ver.23 result feeds the last step, which receives dest ByRef, so the caller sees
            ' whatever that step assigns to it.
            tmp23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tmp30, src23)

            '---- Convert ver.23 -> 20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmp23, dest)
        End Function

        ''' <summary>
        ''' Public Function Convert List
        ''' </summary>
        ''' <param name="sourceList">DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange</param>
        ''' <returns>DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange (ver.20)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                             ) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '---- Convert ver.53 -> 23
            Dim tmpLst23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The inner call converts the range list from V53 to ver.30 and the outer call
            ' converts it from ver.30 to ver.23. The ver.23 list is then handed to the ver.20
            ' converter.
            tmpLst23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV612.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList))

            '---- Convert ver.23 -> 20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tmpLst23)
        End Function
    End Class
End Namespace
