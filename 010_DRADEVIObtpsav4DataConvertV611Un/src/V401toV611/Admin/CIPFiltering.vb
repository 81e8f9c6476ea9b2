' Converts V401 IP filtering settings into the V611 objects. ConvertItem copies the admission and
' rejection enable flags and appends each address range, converted by ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting
Imports USAAD = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace V401toV611.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert CIPFiltering Object.
        ''' </summary>
        ''' <param name="source">The CIPFiltering Object to be converted.</param> 
        ''' <param name="dest">The CIPFiltering Object that converted.</param>
        ''' <returns>CIPFiltering Object.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As USAAD.Network.CIPFiltering, ByRef dest As Network.CIPFiltering) As Network.CIPFiltering
            ' Ranges are added with Add to the lists dest already has. A reused dest that already
            ' holds ranges keeps them, and the converted ones are appended after them in source
            ' order.
            Dim intCount As Integer = 0

            ' 新しいオブジェクトの作成
            If dest Is Nothing Then dest = New Network.CIPFiltering

            With dest
                ' Admissionの変換
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
                    Next

                End With

                ' Rejectionの変換
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                    Next intCount

                End With
            End With
            ' コンバートして戻す
            Return dest

        End Function

        ''' <summary>
        ''' Convert 許可・拒否するIPアドレスの範囲を指定.
        ''' </summary>
        ''' <param name="sourceList">The CFilteringAddressRange Object to be converted.</param> 
        ''' <returns>CFilteringAddressRange Object.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As USAAD.Network.Parameter.CFilteringAddressRange) _
        As Network.Parameter.CFilteringAddressRange
            ' Always creates a new range object, so the destination never shares range objects
            ' with the source. Index and both addresses are copied unchanged.
            Dim destList As New Network.Parameter.CFilteringAddressRange

            With destList

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return destList

        End Function

    End Class

End Namespace
