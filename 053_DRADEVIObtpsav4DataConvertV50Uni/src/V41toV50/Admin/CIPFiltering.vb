' Converts the IP filtering admin setting from V41 to V50. ConvertItem copies the enable flag of
' both the admission and the rejection part. It turns each of their address ranges into a new V50
' range through ConvertList.
Namespace V41toV50.Admin

Public Class CIPFiltering

    ''' <summary>
    ''' CIPFilteringクラスをコピーする関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
                ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
            ) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering

        Dim iCount As Integer = 0

        ' A dest passed in is filled in place. With Nothing, a new object is made and, since dest
        ' is ByRef, also handed back to the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended, so any already present in a passed-in dest stay ahead of
                ' the copied ones; an empty source list runs no iterations.
                For iCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCount)))
                Next

            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCount)))
                Next

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' CFilteringAddressRange クラスのコレクション内にあるオブジェクトのコピー
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' sourceList holds a single range here. A new V50 object receives its index and its start
        ' and end addresses, so the result shares no object with the source.
        Dim sourceFarobj As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        With sourceFarobj
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return sourceFarobj

    End Function

End Class

End Namespace
