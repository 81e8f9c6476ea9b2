' Copies IP filtering settings from V53 to V30. ConvertItem sets the enable flags of the admission
' and rejection parts and passes each address range through ConvertList. ConvertList copies one
' range's index, start address and end address into a new V30 range object.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V53toV30.Admin
    ''' <summary>
    ''' CIPFiltering
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim _intIndex As Integer = 0

            ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
            ' reference.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended in source order after any entries dest already holds.
                    ' With zero source ranges the loop runs from 0 To -1 and adds nothing.
                    For _intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList( _
                            source.Admission.AddressRangeList.Item(_intIndex)))
                    Next

                End With

                '拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection ranges follow the same append rule, independently of the
                    ' admission list.
                    For _intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList( _
                            source.Rejection.AddressRangeList.Item(_intIndex)))
                    Next

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Parameter.CFilteringAddressRange

            ' A new object is created on each call, so no source range instance ends up in the V30
            ' list.
            Dim _ret = New Parameter.CFilteringAddressRange

            _ret.Index = sourceList.Index
            _ret.StartAddress = sourceList.StartAddress
            _ret.EndAddress = sourceList.EndAddress

            Return _ret

        End Function


    End Class
End Namespace
