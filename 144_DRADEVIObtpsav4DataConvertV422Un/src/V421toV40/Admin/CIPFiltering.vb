' Converts V421 IP filtering settings into V40 ones. ConvertItem copies the enable flags of the
' admission and rejection rules and, through ConvertList, appends a converted copy of every
' address range of each rule.
Namespace V421toV40.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Itemの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先　Nullの場合は新規作成</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When dest is Nothing a new object is created and handed back through the ByRef
            ' parameter as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            End If

            ' Admission and Rejection on dest are written in place, so both must already exist.
            ' Ranges are appended without clearing, so a dest that already holds ranges keeps them
            ' ahead of the new ones; for example, two source admission ranges added to a dest with
            ' one range gives three.
            With dest

                '' それぞれの動作モードに応じて差分を作成する
                With .Admission
                    .IsEnable = source.Admission.IsEnable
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
            ConvertItem = dest

        End Function

        ''' <summary>
        ''' Converts one range: Index, StartAddress and EndAddress are copied into a new V40 object,
        ''' and the source is left unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            ConvertList = dest

        End Function
    End Class


End Namespace
