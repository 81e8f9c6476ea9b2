' Converts IP filtering settings from the V53 object model to V30 by copying them field by field.
' ConvertItem copies the enable flag of the admission and rejection filters and converts each
' address range with ConvertList. Ranges are appended to the destination's lists, and the
' destination object is created when the caller passes none.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports PV4 = DRADEVIO.bt.psa.v4
Imports PV3 = DRADEVIO.bt.psa.v3


Namespace V53toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As PV4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As PV3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As PV3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim Index As Integer = 0
            ' Because dest is ByRef, the object created here is also given back to the caller.
            If dest Is Nothing Then
                dest = New PV3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                ' Admission and rejection are handled the same way: the enable flag is copied,
                ' then every range is converted in source order.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added without clearing the list first. Reusing a dest that
                    ' already holds ranges, or calling twice with the same dest, leaves duplicate
                    ' or old entries. An empty source list gives Count - 1 = -1, so the loop runs
                    ' zero times.
                    For Index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(Index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For Index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(Index)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Converts one address range into a new V30 object, copying only Index, StartAddress and
        ''' EndAddress.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As PV4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As PV3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New PV3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index           'V15SP1-EureelConv-Comm-Da-00091
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class
End Namespace
