' Copies a V50 IP filtering setting into the V30 model field by field. The admission and rejection
' sections are handled the same way: copy the enable flag, then convert each address range in
' source order. ConvertItem fills the caller's object, creating it first when Nothing, and calls
' ConvertList for every range. ConvertList maps one address range into a new V30 range object.
Imports System.Collections.Generic

Namespace V50toV30.Admin

    Public Class CIPFiltering

        ''' <summary>
        '''     ConvertItem
        ''' </summary>
        ''' <param name="source">[IN]source object</param>
        ''' <param name="dest">[OUT]dest object</param>
        ''' <returns>new dest object</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                         ) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0
            ' dest is ByRef, so a V30 object created here is returned and also replaces the
            ' caller's Nothing.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Converted ranges are appended to dest's existing list, not swapped in. With
                    ' an empty dest list and two source ranges, dest ends with those two ranges in
                    ' the same order. An empty source list makes the loop run zero times.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))

                    Next
                End With


                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' intIndex is reused from the admission loop; the For statement resets it to 0
                    ' before this loop starts.
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))

                    Next


                End With
            End With


            Return dest

        End Function

        ''' <summary>
        '''     ConvertList
        ''' </summary>
        ''' <param name="sourceList">[IN]source list</param>
        ''' <returns>new list</returns>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                  As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call builds a separate V30 range and copies Index, StartAddress and EndAddress
            ' as they are.
            Dim objResult As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With objResult
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return objResult

        End Function

    End Class
End Namespace
