' Copies V5.3 IP filtering settings into the V3.0 model. ConvertItem sets the admission and
' rejection enable flags, then appends one converted address range for each source range, each
' built by ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports D30V = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports D30Adm = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports D53V = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports D53Adm = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V53toV30.Admin
    Public Class CIPFiltering

#Region "Convert"

        ''' <summary>
        ''' Ranges are appended to dest's existing lists rather than replacing them, so a dest that
        ''' already holds ranges keeps them. Admission and Rejection must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As D53V.CIPFiltering, ByRef dest As D30V.CIPFiltering) As D30V.CIPFiltering
            Dim index As Integer = 0

            If (dest Is Nothing) Then
                dest = New D30V.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' With 2 source ranges the loop runs for indexes 0 and 1; with none it runs
                    ' from 0 to -1 and adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Takes a single range and returns a new object carrying the same Index, StartAddress and
        ''' EndAddress.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As D53Adm.CFilteringAddressRange) As D30Adm.CFilteringAddressRange
            Dim _destList As New D30Adm.CFilteringAddressRange

            With _destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return _destList
        End Function

#End Region
    End Class
End Namespace
