' Copies IP filtering settings from V5211 to V421. ConvertItem treats the admission and rejection
' halves alike, copying each enabled flag and passing every address range through ConvertList,
' which builds a new V421 range from its index, start and end address.
Namespace v5211toV421.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' <para>機能:対象情報をデータオブジェクトへ設定する（個別設定内容のオブジェクトを作成してからの設定）。</para>
        ''' <para>備考:この関数は対象情報までを個別関数にしたものです。</para>
        ''' </summary>
        ''' <param name="source">[in]変換元のデータオブジェクト</param>
        ''' <param name="dest">[out]変換後のデータオブジェクト</param>
        ''' <return>変換後のデータオブジェクト</return>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2011/10/13</para>
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            ' One counter serves both loops; each For resets it, and an empty range list runs zero
            ' times.
            Dim intCntl As Integer = 0

            ' dest is ByRef, so a newly created object is also visible to the caller.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                'アクセス許可設定
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced: ranges already on dest stay ahead of the
                    ' converted ones, so converting into the same dest twice lists each range
                    ' twice. Admission and its list are not created here, so they must already
                    ' exist on dest.
                    For intCntl = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCntl)))


                    Next    'For intCntl = 0 To source.Admission.AddressRangeList.Count - 1


                End With    'With .Admission


                'アクセス拒否設定
                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For intCntl = 0 To source.Rejection.AddressRangeList.Count - 1

                        ' Works like the admission loop; the two lists are filled independently,
                        ' each in source order.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCntl)))

                    Next    'For intCntl = 0 To source.Rejection.AddressRangeList.Count - 1

                End With    'With .Rejection

            End With    'With dest

            Return dest
        End Function


        ''' <summary>
        ''' <para>機能:IPフィルタリングのアドレス範囲情報の作成</para>
        ''' <para>備考:この関数はIPフィルタリングのアドレス範囲情報の作成です。</para>
        ''' </summary>
        ''' <param name="sourceList">[in]変換元</param>
        ''' <return>変換後</return>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2011/10/13</para>
        ''' </history>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' Each call returns a new range object, so the V421 range never shares an instance
            ' with the source.
            Dim destList As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function


    End Class
End Namespace
