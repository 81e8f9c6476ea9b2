' Converts V515s IP filtering settings into the V612 form. ConvertItem copies the enable flag of
' the admission list and of the rejection list, and passes each address range through ConvertList,
' which builds a new V612 range from the index, start address and end address. The ranges are
' appended in source order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V515stoV612.Admin


    Public Class CIPFiltering
        ''' <summary>
        '''  Item(Index)をConvertする
        ''' </summary>
        ''' <param name="source">V515stoV520s形式のItem</param>
        ''' <param name="dest">V520s形式のItem</param>
        ''' <returns>V520s形式のItem</returns>
        ''' <remarks>CollectionをConvertする時に呼ばれる</remarks>
        '''　                                                    2011.03.29 変換元をリスト型に変更したのでItem方式に
        Public Shared Function ConvertItem(ByVal source As V515s.Device.AdminSetting.Network.CIPFiltering, _
                                               ByRef dest As V612.Device.AdminSetting.Network.CIPFiltering) As V612.Device.AdminSetting.Network.CIPFiltering
            Dim ii As Integer = 0
            ' A Nothing argument gets a new object, which is returned through ByRef. If an
            ' existing object is passed, ranges are appended to the lists it already holds rather
            ' than replacing them: for example, two existing admission ranges plus three source
            ' ranges give five.
            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list the loop body runs zero times, and only IsEnable
                    ' is copied.
                    For ii = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(ii)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For ii = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(ii)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V515s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                              As V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts a single range, whatever the parameter name suggests, and always returns a
            ' new object.
            Dim dest As New V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
