' Converts IP filtering settings from the v4 V50 model to the v3 V30 model. It copies the
' admission and rejection enable flags and converts each address-range entry one at a time through
' ConvertList.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V50toV30.Admin
    Public Class CIPFiltering
#Region " ConvertItem "

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer
            ' A missing dest is created here, and because dest is ByRef, the caller's variable
            ' then refers to the new object as well.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add and existing entries are not removed, so a
                    ' reused dest keeps its earlier ranges ahead of the new ones. For an empty
                    ' source list, Count - 1 is -1 and the loop runs zero times.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range into a new v3 object each time it is called, so dest entries
        ''' never share an instance with each other.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim addressrange As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With addressrange
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return addressrange
        End Function

#End Region

    End Class
End Namespace
