' Copies V5.0 IP filtering settings into a V3.0 object. The admission and rejection sections each
' get their enable flag and every address range. ConvertItem calls ConvertList once per range, and
' ConvertList copies that range field by field into a new V3.0 range object.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3

Namespace V50toV30
    Namespace Admin
        Public Class CIPFiltering
            ''' <summary>
            ''' Convert IPFiltering  information
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted IP filtering information</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
                'create an object to convert
                Dim i As Integer = 0
                ' When the caller passes Nothing, a new object is created here. Because dest is
                ' ByRef, the caller receives it through the argument as well as through the return
                ' value.
                If dest Is Nothing Then
                    dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
                End If
                With dest
                    With .Admission
                        .IsEnable = source.Admission.IsEnable
                        ' Ranges are appended with Add, so any entries already in a supplied dest
                        ' stay in front of the source ranges. An empty source list runs no
                        ' iterations and leaves only the enable flag set.
                        For i = 0 To source.Admission.AddressRangeList.Count - 1
                            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                        Next
                    End With
                    With .Rejection
                        .IsEnable = source.Rejection.IsEnable
                        For i = 0 To source.Rejection.AddressRangeList.Count - 1
                            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                        Next
                    End With
                End With
                Return dest
            End Function

            ''' <summary>
            ''' Conver IP address Range information
            ''' </summary>
            ''' <param name="sourceList">List that address will be copy from</param>
            ''' <returns>List after copy</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                ' Each call builds a fresh range, so the source and destination lists share no
                ' range objects. Index is copied as is, not renumbered: a source range with Index
                ' 3 yields a copy with Index 3.
                Dim dest As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                With dest
                    .Index = sourceList.Index
                    .StartAddress = sourceList.StartAddress
                    .EndAddress = sourceList.EndAddress
                End With
                Return dest
            End Function
        End Class

    End Namespace
End Namespace
