' Converts V34 IP filtering settings down to V23 in two hops through V30. Each function first runs
' the V34toV30 converter of the same name, then passes that result to the matching V30toV23
' converter and returns its output. No intermediate object is kept between calls, so the functions
' can be called independently and in any order.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23

Namespace V34toV23.Admin
    Public Class CIPFiltering

#Region "ConvertItem"
        ''' <summary>
        ''' convert source to dest
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering _
                                                     , ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
         As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Passed as Nothing to the V34toV30 step, so the intermediate V30 object is whatever
            ' that call returns rather than anything the caller supplies.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' convert from v34-> v30->v23
            objV30 = V34toV30.Admin.CIPFiltering.ConvertItem(source, objV30)
            ' Unlike CWeeklyTimer, no object is created here when dest is Nothing; that case is
            ' left entirely to the V30toV23 converter.
            objV23 = V30toV23.Admin.CIPFiltering.ConvertItem(objV30, dest)
            Return objV23
        End Function

        '''<summary>
        '''convert address range list from v34 to v23
        '''</summary>
        '''<param name="sourceList"></param>
        '''<return></return>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' convert from v34 -> v30 -> v23
            objV30 = V34toV30.Admin.CIPFiltering.ConvertList(sourceList)
            ' The address range list takes the same two hops, and the V30 list exists only as the
            ' input to this call.
            objV23 = V30toV23.Admin.CIPFiltering.ConvertList(objV30)
            Return objV23
        End Function
#End Region

    End Class
End Namespace
