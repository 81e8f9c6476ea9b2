' Converts the V521 IP filtering setting into the V72 one by copying the admission and rejection
' rules. ConvertItem fills the caller's object or a new one. For each rule it copies the enable
' flag and turns each V521 address range into a new V72 range through ConvertList.
Option Strict Off
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports VOLD = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting


Namespace V521toV72.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' 単位テーブルの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As VOLD.Network.CIPFiltering, ByRef dest As AdminSetting.Network.CIPFiltering) As AdminSetting.Network.CIPFiltering

        Dim loopIndex As Integer = 0

        If dest Is Nothing Then
            dest = New AdminSetting.Network.CIPFiltering
        End If

        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended after any already in dest's list, in source order. An empty
                ' source list makes the loop run from 0 to -1, so nothing is added.
                For loopIndex = CInt(0) To CInt(source.Admission.AddressRangeList.Count - 1)
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(loopIndex)))
                Next
            End With

            'Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For loopIndex = CInt(0) To CInt(source.Rejection.AddressRangeList.Count - 1)
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(loopIndex)))
                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' IPアドレス対応範囲（リスト）の変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As VOLD.Network.Parameter.CFilteringAddressRange) As AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new range object is made on each call. Its Index is the stored Index copied as is, not
        ' the list position, and the start and end addresses are copied alongside it.
        Dim addresstemp As New AdminSetting.Network.Parameter.CFilteringAddressRange

        'Indexとアドレス取得
        addresstemp.Index = sourceList.Index
        addresstemp.StartAddress = sourceList.StartAddress
        addresstemp.EndAddress = sourceList.EndAddress

        Return addresstemp

    End Function


End Class
End Namespace
