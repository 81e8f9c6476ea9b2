' Converts V401 IP filtering settings to V30 directly, without an intermediate version, copying
' the admission and rejection sections field by field. ConvertItem fills the caller's V30 object,
' or a new one, and calls ConvertList once per address range to build each V30 range.
Option Strict On

Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Namespace V401toV30.Admin
    ''' <summary>
    ''' <para>データ変換クラス[AdminSetting.Network.CIPFiltering]</para>
    ''' </summary>
    Public Class CIPFiltering
        Public Sub New()

        End Sub
        ''' <summary>
        ''' <para>データオブジェクト[AdminSetting.Network.IPFiltering]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                           ) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Loop counter shared by both range loops; each For statement resets it to 0.
            Dim intIndex As Integer = 0

            '返品オブジェクト生成
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object reaches the caller through the argument
                ' as well as through the return value.
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever dest already holds, with no clearing first.
                    ' For example, a dest with 2 admission ranges and a source with 3 ends up with
                    ' 5. A source list with Count 0 makes the loop run zero times.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges are copied the same way, independently of the admission
                    ' list.
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next

                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' <para>データオブジェクト[AdminSetting.Network.Parameter.CFilteringAddressRange]をリスト変換します。</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト[AdminSetting.Network.Parameter.CFilteringAddressRange]</param>
        ''' <returns>v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObject.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a new V30 range. Index is copied as is, not renumbered, so it keeps
            ' the source's value even when the range is appended after existing entries.
            Dim rtnDest As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With rtnDest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return rtnDest
        End Function
    End Class

End Namespace
