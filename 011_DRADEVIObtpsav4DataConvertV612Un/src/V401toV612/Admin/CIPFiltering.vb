' Converts the V401 IP address filtering settings into V612 form. ConvertItem copies the enable
' flag of the admission and rejection settings and turns each address range into a new V612 range
' through ConvertList. Ranges are appended in source order, admission first and then rejection.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V401toV612.Admin

''' <summary>
''' IPアドレスフィルタリング設定（Device）の変換を定義します
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' CIPFilteringオブジェクトへの変換（Device -> Editor）
    ''' </summary>
    ''' <param name="source">IPアドレスフィルタリング設定（Device）</param>
    ''' <param name="dest">IPアドレスフィルタリング設定（Editor）</param>
    ''' <returns>IPアドレスフィルタリング設定（Editor）</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering _
                                      ) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer = 0

        ' When dest is Nothing, a new object is created and also handed back through the ByRef
        ' parameter. A given object is filled in place.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced, so entries already in dest's lists stay ahead
                ' of the converted ones. An empty source list adds nothing.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
            End With

        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' This is always a new V612 range that holds the source's Index, StartAddress and
        ' EndAddress unchanged.
        Dim destList As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList

    End Function

End Class
End Namespace
