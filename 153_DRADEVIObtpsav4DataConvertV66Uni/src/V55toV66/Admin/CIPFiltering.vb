' Converts V55 IP filtering settings to V66: ConvertItem sets the admission and rejection enable
' flags and builds each address range through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V55toV66.Common


Namespace V55toV66.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' When dest is Nothing, a new object is created and, because dest is ByRef, the caller's
        ''' variable receives it too. Ranges are appended with Add, so entries already in an
        ''' existing dest stay ahead of the converted ones, and an empty source list adds nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Takes a single V55 range and returns a new V66 range with the same Index, StartAddress
        ''' and EndAddress; each call allocates a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return destList

        End Function

    End Class
End Namespace
