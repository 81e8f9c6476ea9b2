' Converts IP filtering settings, an admission list and a rejection list of address ranges, from
' v32 to v421. ConvertItem fills the given or a new destination. For each of the two lists it
' copies the enable flag and appends one range per source entry, built by ConvertList.
Imports v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports v421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device

Namespace V32toV421.Admin

    ''' <summary>CIPFiltering class.</summary>
    ''' <remarks>CIPFilteringオブジェクトのデータ変換を行う。</remarks>
    Public Class CIPFiltering

#Region "変換メソッド"

        ''' <summary>CIPFilteringオブジェクトの具象変換メソッド</summary>
        ''' <param name="source">変換元CIPFilteringオブジェクト</param>
        ''' <param name="dest">変換先CIPFilteringオブジェクト</param>
        ''' <returns>変換結果CIPFilteringオブジェクト</returns>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As v32.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v421.AdminSetting.Network.CIPFiltering _
          ) As v421.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' Because dest is ByRef, a new object made here also replaces the caller's Nothing.
            If dest Is Nothing Then
                dest = New v421.AdminSetting.Network.CIPFiltering
            End If

            '処理
            With dest

                '受理IPアドレス
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever the destination list already holds, so a
                    ' destination with 2 ranges and a source with 3 ends up with 5. The list
                    ' itself is not created here and must already exist.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '拒否IPアドレス
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>CFilteringAddressRange の変換</summary>
        ''' <remarks>CFilteringAddressRangeを変換する</remarks>
        Public Shared Function ConvertList(ByVal source As v32.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                          ) As v421.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object, so source and destination never share a range.
            ' Index, StartAddress and EndAddress are copied unchanged.
            Dim dest As New v421.AdminSetting.Network.Parameter.CFilteringAddressRange
            '処理
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
