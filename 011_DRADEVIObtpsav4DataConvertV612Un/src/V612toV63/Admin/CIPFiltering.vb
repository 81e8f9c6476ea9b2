' Converts a V612 IP filtering setting into the V63 form. ConvertItem fills the Admission and
' Rejection groups, copying each group's IsEnable flag. It passes every address range through
' ConvertList, which builds a new V63 range object from Index, StartAddress and EndAddress.
Namespace V612toV63.Admin
    Public Class CIPFiltering

#Region " Methods "

        '-----------------------------------------------------------------------------
        ' IPフィルタリング設定オブジェクトに変換する
        ' <ARGUMENT>source : 変換元オブジェクト</ARGUMENT>
        ' <ARGUMENT>dest : 変換後オブジェクト</ARGUMENT>
        ' <RETURN>変換後オブジェクト</RETURN>
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A Nothing dest is replaced with a new object that also reaches the caller through
            ' ByRef; otherwise the passed object is filled and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended with Add, so for an existing dest they follow whatever
                    ' its list already holds; an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next i

                End With '.Admission

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next i

                End With '.Rejection

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Each call returns a new V63 range object, so dest's lists never hold the V612 range
        ''' objects themselves.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index

                .StartAddress = sourceList.StartAddress

                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

#End Region

    End Class
End Namespace
