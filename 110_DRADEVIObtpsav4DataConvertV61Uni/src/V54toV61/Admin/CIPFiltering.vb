' Converts IP filtering settings from V54 to V61. ConvertItem copies the enable flag of the
' admission and rejection sections and turns each address range into a new V61 range through
' ConvertList, which copies its index, start address and end address. The imported common
' namespace depends on the XXX_Target compile constant.
Imports System
Imports DataObj54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
#If XXX_Target = "XXXMFP" Then
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
#ElseIf XXX_Target = "XXXPrinter" Then
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
#End If

Namespace V54toV61.Admin

    ''' <summary>
    '''　IPTフィルタリング情報の変換クラス
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' 変換処理（メンバー単位）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObj54.AdminSetting.Network.CIPFiltering _
                                          , ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0D
            ' When dest is Nothing, a new object is created and passed back through the ByRef
            ' parameter. Otherwise the given object is filled and returned.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order, so any ranges dest already holds stay
                    ' in front of them. An empty source list adds nothing.
                    For i = 0D To source.Admission.AddressRangeList.Count - 1D
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next i
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0D To source.Rejection.AddressRangeList.Count - 1D
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next i
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' コレクションの各項目の変換処理メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObj54.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                               As DataObjectV61.Device.AdminSetting.Network. _
                                               Parameter.CFilteringAddressRange
            ' Each call returns a new range object, so the V61 lists share no range objects with
            ' the V54 ones.
            Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class

End Namespace
