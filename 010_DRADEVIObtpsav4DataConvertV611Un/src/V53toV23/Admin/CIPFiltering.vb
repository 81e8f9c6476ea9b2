' Converts V53 IP-filtering settings and their address-range parameter to V23. It runs the
' V53-to-V30 converter and then the V30-to-V23 converter. The V30 value is held in a local only
' long enough to pass it to the second stage.
Namespace V53toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device. _
                                            AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As V2.DataObjectV23.Device. _
                                            AdminSetting.Network.CIPFiltering) _
                               As V2.DataObjectV23.Device. _
                                    AdminSetting.Network.CIPFiltering
            Dim objSrc As V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering = source
            Dim objResult As V3.DataObjectV30.Device. _
                                    AdminSetting.Network.CIPFiltering
            ' The first stage gets no destination. The caller's dest reaches only the V30toV23
            ' stage below.
            objResult = V4.DataConvertV611.UnityToUnity.V53toV30.Admin.CIPFiltering. _
                            ConvertItem(objSrc, Nothing)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering. _
                    ConvertItem(objResult, dest)
        End Function

        ''' <summary>
        ''' sourceList is declared as a single CFilteringAddressRange object. Neither stage takes a
        ''' destination, so the return value is the only output.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53. _
                                                Device.AdminSetting. _
                                                        Network.Parameter. _
                                                        CFilteringAddressRange) _
                               As V2.DataObjectV23.Device.AdminSetting.Network. _
                                        Parameter.CFilteringAddressRange
            Dim objResult As V3.DataObjectV30.Device.AdminSetting.Network. _
                                                    Parameter.CFilteringAddressRange
            objResult = V4.DataConvertV611.UnityToUnity.V53toV30.Admin. _
                            CIPFiltering.ConvertList(sourceList)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin. _
                    CIPFiltering.ConvertList(objResult)
        End Function
    End Class
End Namespace
