' Copies an IP filtering configuration from the V31 data object into the V61 one, handling the
' admission list and the rejection list the same way. ConvertItem fills or creates the
' destination, copies each side's IsEnable flag, and passes every address range through
' ConvertList. ConvertList builds a fresh V61 range from the source range's Index, StartAddress
' and EndAddress, unchanged.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V31toV61.Admin
    ''' <summary>
    ''' IPフィルタリング設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 変換クラス
        ''' </summary>
        ''' <param name="source">移行元クラス</param>
        ''' <param name="dest">移行先クラス</param>
        ''' <returns>移行先クラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering _
                                                   , ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A Nothing destination is replaced with a new instance; because dest is ByRef, a
            ' variable passed by the caller ends up pointing at that same object, which is also
            ' returned.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever the destination list already holds: a
                    ' destination with three ranges and a source with two ends with five. An empty
                    ' source list adds nothing.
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
        ''' IPアドレスリストの変換クラス
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new object is created on every call, so the V61 list never shares range instances
            ' with the V31 list.
            Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
