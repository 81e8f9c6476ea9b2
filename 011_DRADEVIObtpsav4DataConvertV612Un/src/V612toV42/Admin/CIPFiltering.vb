' Copies V612 IP filtering settings into a V42 object. The admission part and the rejection part
' each get their enable flag and a converted copy of every address range. ConvertItem calls
' ConvertList to build one new range object for each source range.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Namespace V612toV42.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new object, which the caller also receives because
            ' dest is ByRef.
            If dest Is Nothing = True Then
                dest = New DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                    ' them and gets the source ranges after them, in source order. An empty source
                    ' list adds nothing.
                    For i = 0 To (source.Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To (source.Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return CType(dest, DataObjectV42.Device.AdminSetting.Network.CIPFiltering)

        End Function

        ''' <summary>
        ''' Takes one source range and returns a new V42 range with the same Index, StartAddress and
        ''' EndAddress, leaving the source object unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim retList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                New DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With retList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return CType(retList, DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange)

        End Function
    End Class
End Namespace
