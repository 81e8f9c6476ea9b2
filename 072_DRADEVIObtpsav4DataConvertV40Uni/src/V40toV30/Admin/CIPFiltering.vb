' Converts V4.0 IP-filtering settings to V3.0 by hand. ConvertItem copies the admit and reject
' enable flags and converts each address range with ConvertList, which copies the index, start and
' end into a new V3.0 range.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

#Region " Unityプロジェクトで使用。一方バージョン分ある場合は個別実施する "

Namespace V40toV30.Admin
    ''' <summary>
    ''' ConverterV3.0用IPフィルタリング設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>ConvertItem</summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                            As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A new object is made only when dest is Nothing; otherwise the existing dest is
            ' filled in place. Because dest is ByRef, the caller sees any new object.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            With dest

                ' Ranges are added without clearing dest first, so ranges already there remain.
                ' For example, 2 existing ranges plus 3 source ranges leave 5.
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' With an empty source list, the loop runs from 0 to -1 and adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>ConvertList</summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                   As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each range becomes a new object, and its Index is copied unchanged rather than
            ' renumbered.
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class

End Namespace
#End Region
