' Copies IP filtering settings from V401 to V421: ConvertItem fills the admission and rejection
' sections, and ConvertList builds one V421 address range per V401 range. A caller may pass an
' existing destination or Nothing. With Nothing, a new object is created and, because dest is
' ByRef, it is also written back to the caller's variable.
Option Explicit On
Option Infer Off
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter


Namespace V401toV421.Admin
Public Class CIPFiltering

#Region "Method Area"

    ''' <param name="dest">フィルタ設定</param>
    Public Shared Function ConvertItem(
     ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering,
     ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering
     ) As DataObjectV421.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '■入力許可範囲
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, so any ranges already in an existing dest's list are kept,
                ' and source order is preserved.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
            '■入力拒否範囲
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' The rejection list follows the same rule: converted ranges are added after
                    ' any existing ones.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Converts a single range, copying its index and its start and end addresses unchanged.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim result As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result
    End Function
#End Region

End Class
End Namespace
