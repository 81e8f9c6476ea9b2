' Builds a V30 IP-filtering setting from a V322 one. ConvertItem fills the caller's destination,
' or creates one when Nothing is passed. It copies the enable flags of the admission and rejection
' sides and appends each address range through ConvertList. ConvertList copies the index, start
' address and end address into a new V30 range.
Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV3 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V322toV30.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Convert IPFilter setting between version
        ''' </summary>
        ''' <param name="source">[IN] IPFilter setting in version</param>
        ''' <returns>IPFilter setting in v30</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As POLV3.Device.AdminSetting.Network.CIPFiltering) _
                                            As POLV3.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' not only the return value.
            If dest Is Nothing Then
                dest = New POLV3.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so a source with 2 ranges and a dest that
                    ' already holds 1 gives 3. Source.Admission and its list must not be Nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' This follows the same append rule as admission. An empty source list runs
                    ' the loop from 0 to -1 and leaves the list unchanged.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next

                End With


            End With

            Return dest
        End Function


        ''' <summary>
        ''' Convert a collection from one to another
        ''' </summary>
        ''' <param name="sourceList">[IN] Source collection</param>
        ''' <returns>Target collection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As POLV4.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                As POLV3.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call makes a new range object, so the V30 list holds its own range objects
            ' rather than the V322 ones.
            Dim serverrange As New POLV3.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With serverrange

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return serverrange
        End Function

    End Class

End Namespace
