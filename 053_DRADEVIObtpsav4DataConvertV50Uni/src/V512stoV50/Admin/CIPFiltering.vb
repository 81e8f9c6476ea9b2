' Converts the IP filtering settings from the V512s admin objects into the V50 ones. ConvertItem
' copies the enable flag for both the admission side and the rejection side. For each side it
' passes every address range through ConvertList and appends the result in index order.
' ConvertList builds a new V50 range holding the same index, start address and end address.
Option Strict On
Option Explicit On 
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Common

Namespace V512stoV50.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IPフィルタリング（単一アイテム）コンバート
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
                                      ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering


        Dim idx As Integer = 0

        ' dest is ByRef, so a newly created object also reaches the caller's variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            'Admission (true)
            With .Admission
                ' The Admission and Rejection objects on dest, and their range lists, are not
                ' created here, so they must already be non-Nothing.
                .IsEnable = source.Admission.IsEnable()

                ' Ranges are appended, not replaced: a dest that already holds ranges keeps them
                ' and receives the source ranges after them. An empty source list gives 0 To -1,
                ' so the loop body never runs.
                For idx = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(idx)))
                Next
            End With

            'Rejection (true)
            With .Rejection
                .IsEnable = source.Rejection.IsEnable()

                For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(idx)))
                Next
            End With
        End With

        ConvertItem = dest

    End Function

    ''' <summary>
    ''' IPフィルタリング許可、拒否アドレスコンバート
    ''' </summary>
    ''' <param name="sourceList">コンバート元</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                                 ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call returns a new V50 range object, so source and dest never share a range
        ' instance.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        ConvertList = destList

    End Function

End Class
End Namespace
