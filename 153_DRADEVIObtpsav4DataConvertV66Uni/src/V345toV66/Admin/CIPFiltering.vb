' Converts V345 IP filtering settings to V66. The admission list and the rejection list each get
' their enabled flag and their address ranges, and ConvertList rebuilds each range as a new V66
' object. ConvertItem creates the V66 object when given Nothing and otherwise writes into the one
' passed in.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DefAdminV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting
Imports SrcAdminV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting


Namespace V345toV66.Admin

    ''' <summary>
    ''' 管理者設定クラスの変換クラス(V34V5からV66へ)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' V66クラスの変換設定(アイテム)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As SrcAdminV345.Network.CIPFiltering, ByRef dest As DefAdminV66.Network.CIPFiltering) As DefAdminV66.Network.CIPFiltering
            Dim nCnt As Integer = 0
            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DefAdminV66.Network.CIPFiltering
            End If

            With dest
                '[Admission]
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so if dest already holds ranges the
                    ' result contains both the old and the converted ones. An empty source list
                    ' gives Count - 1 = -1, so the loop does not run.
                    For nCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(nCnt)))
                    Next
                End With

                '[Rejection]
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection list follows the same append rule and is handled independently
                    ' of admission.
                    For nCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(nCnt)))
                    Next
                End With
            End With

            Return dest

        End Function



        ''' <summary>
        ''' V66クラスの変換設定(アイテム)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(sourceList As SrcAdminV345.Network.Parameter.CFilteringAddressRange) As DefAdminV66.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range that holds the source's index, start address and end
            ' address as given, without checking their order.
            Dim conv As New DefAdminV66.Network.Parameter.CFilteringAddressRange
            With conv

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With
            Return conv

        End Function

    End Class

End Namespace
