' Converts V41 IP filtering settings to V53, covering both the admission list and the rejection
' list. ConvertItem copies each list's enable flag and turns each address range into a new V53
' range object through ConvertList.
Namespace V41toV53.Admin
    Public Class CIPFiltering
#Region "Public Method"

        ''' <summary>
        ''' Ip二段制限データ変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, _
                                                         ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                                         As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim inti As Integer = 0
            ' When dest is Nothing, a new object is created and handed back through the ByRef
            ' parameter as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add, and the destination list is not cleared first,
                    ' so ranges already in dest stay ahead of the converted ones. With an empty
                    ' dest and two source admission ranges, dest ends with exactly those two. A
                    ' source list with zero entries makes the loop run no times.
                    For inti = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(inti)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection list follows the same append rule as the admission list.
                    For inti = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(inti)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Ipレンジアドレス変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                        As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object. Index is copied as it stands rather than
            ' renumbered, so each range keeps its source numbering.
            Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
