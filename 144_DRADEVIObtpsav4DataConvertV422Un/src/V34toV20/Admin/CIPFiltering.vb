' Converts IP filtering settings from Ver3.4 to Ver2.0 by way of Ver3.0 and Ver2.3, one existing
' converter per step. It handles both a single settings object and its filtering address range
' parameter.
Namespace V34toV20.Admin

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''     IPフィルタリングの変換クラス </summary>
    ''' -----------------------------------------------------------------
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device. _
                                        AdminSetting.Network.CIPFiltering,  _
                                           ByRef dest As  _
                                            DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As  _
                                                  DRADEVIO.bt.psa.v2.DataObject.Device. _
                                                     AdminSetting.Network.CIPFiltering

            Dim destItemV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim destItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' destItemV30 and destItemV23 go in as Nothing. Each step's return value, not those
            ' variables, is passed to the next step, and the caller's dest is first used in the
            ' last call.
            objWork = V34toV30.Admin.CIPFiltering.ConvertItem(source, destItemV30)
            objV23 = V30toV23.Admin.CIPFiltering.ConvertItem(objWork, destItemV23)
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(objV23, dest))

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device. _
                                        AdminSetting.Network.Parameter.CFilteringAddressRange) As  _
                                        DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network. _
                                        Parameter.CFilteringAddressRange

            ' The innermost call runs first: Ver3.4 to Ver3.0, then Ver2.3, then Ver2.0. No
            ' destination object is given at any step, so the result is whatever the final
            ' converter returns.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                        V30toV23.Admin.CIPFiltering.ConvertList(V34toV30.Admin.CIPFiltering.ConvertList(sourceList))))

        End Function

    End Class

End Namespace
