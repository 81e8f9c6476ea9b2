' Converts IP filtering settings from V422 to V612, giving the admission and rejection sides each
' their enable flag and a copy of every address range. ConvertItem walks both range lists and
' calls ConvertList for each range. ConvertList builds a new V612 range with the same index, start
' address and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V422toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataOV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataO612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V422toV612.Admin
    ''' <summary>
    ''' IPフィルタリング変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリングを変換する
        ''' </summary>
        ''' <param name="source">IPフィルタリング情報</param>
        ''' <param name="dest">IPフィルタリング情報</param>
        ''' <returns>Convert後の CIPFiltering</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                                (ByVal source As DataOV422.Device.AdminSetting.Network.CIPFiltering _
                                , ByRef dest As DataO612.Device.AdminSetting.Network.CIPFiltering _
                                ) _
                                    As DataO612.Device.AdminSetting.Network.CIPFiltering


            Dim intIPIndex As Integer = 0
            ' A dest of Nothing is replaced by a new object, which the caller's ByRef variable
            ' then also holds.
            If dest Is Nothing Then
                dest = New DataO612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to the list dest already has, so an
                    ' existing dest with ranges ends up with its old ones followed by the
                    ' converted ones. An empty source list adds nothing.
                    For intIPIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIPIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIPIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIPIndex)))
                    Next

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' IPアドレスを変換する
        ''' </summary>
        ''' <param name="sourceList">IPフィルタリング</param>
        ''' <returns>CFilteringAddressRange</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataOV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataO612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each range becomes a separate V612 object, so later changes to it do not alter the
            ' source range.
            Dim dest As New DataO612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class ' CIPFiltering
End Namespace
