' Copies V34 IP filtering settings into the V612 model. ConvertItem handles the admission and
' rejection halves and calls ConvertList once per address range, and ConvertList builds a new V612
' range from the V34 one.
Namespace V34toV612.Admin

    Public Class CIPFiltering

#Region "Public Method"
        ''' <summary>
        ''' IP Filteringコレクションの変換を行います
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim intLoop As Integer = 0

            ' dest is ByRef, so a Nothing argument is replaced by a new object that the caller
            ' also receives.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Converted ranges are appended with Add after any ranges already in dest's
                    ' list, so passing a populated dest gives a longer list; for example, one
                    ' existing range plus two source ranges leaves three. An empty source list
                    ' adds nothing.
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next

                End With

                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' Rejection ranges follow the same append rule, independently of Admission.
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' IP アドレスフィルタリング"受付設定"・"拒否設定"コレクションの変換を行います
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a distinct object, so the source and destination lists never share
            ' range instances.
            Dim dest As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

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
