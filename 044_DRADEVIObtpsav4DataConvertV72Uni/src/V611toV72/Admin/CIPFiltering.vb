' Converts V611 IP address filtering settings to V72. ConvertItem copies the enable flag of both
' the allow and the deny section. It also appends each address range, converted by ConvertList, to
' the matching V72 list. ConvertList builds a new V72 range from the index, start address and end
' address.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network

Namespace V611toV72.Admin

    ''' <summary>
    ''' convert for CIPFiltering
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリング設定
        ''' </summary>
        ''' <param name="source">入力データ</param>
        ''' <param name="dest">出力データ</param>
        Public Shared Function ConvertItem( _
                                ByVal source As DataObjectV611.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering _
                                ) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim intLoop As Integer = 0

            ' Callers may pass an existing object to fill. Because dest is ByRef, a caller's
            ' variable that held Nothing receives the newly created object.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'アクセス許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: if dest already holds ranges, the
                    ' converted ones follow them. With an empty source list the loop runs from 0
                    ' to -1 and adds nothing.
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next
                End With

                'アクセス拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Uses the same append rule for the deny list. Both Admission and
                        ' Rejection must already be non-Nothing on dest and source.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' IPアドレスフィルタリング設定一覧
        ''' </summary>
        ''' <param name="sourceList">入力データ</param>
        ''' <returns>出力データ</returns>
        Public Shared Function ConvertList( _
                                ByVal sourceList As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                ) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new object, so the source and destination lists never share
            ' range instances. The index and addresses are copied as they are, without any format
            ' check.
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With _
                                            {.Index = sourceList.Index, _
                                            .StartAddress = sourceList.StartAddress, _
                                            .EndAddress = sourceList.EndAddress}

        End Function

    End Class

End Namespace
