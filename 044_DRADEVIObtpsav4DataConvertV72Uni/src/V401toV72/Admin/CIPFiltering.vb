' Converts V401 IP filtering settings into V72 ones. ConvertItem copies the enable flag of both
' the admission and the rejection rule sets. It converts each address range of both sets through
' ConvertList and appends the results to the matching V72 list.
Namespace V401toV72.Admin

    ''' --------------------------------------------------------------------
    ''' <summary>
    '''     IPFilteringクラス</summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Class CIPFiltering

#Region "Method"

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたIPFilteringの内容へ変換して返す</summary>
        ''' <param name="source">[IN]コピー元IPFiltering</param>
        ''' <param name="dest">[IN/OUT]コピー先IPFiltering</param>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function ConvertItem( _
                            ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                            ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) _
                                     As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' A Nothing dest is replaced by a new object. Because dest is ByRef, the caller's
            ' variable sees that object as well as the return value.
            If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            With dest

                '【CAdmission】
                '1. 全てのプロパティ
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any already in dest's list, so converting into the
                    ' same dest twice leaves each range there twice; an empty source list adds
                    ' nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                '【CRejection】
                '1. 全てのプロパティ
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The same counter is reused for the rejection list, starting again from 0.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたFilteringAddressRangeの内容へ変換して返す</summary>
        ''' <param name="sourceList">[IN]コピー元FilteringAddressRange</param>
        ''' <returns>コピー先FilteringAddressRange</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function ConvertList( _
                      ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Although the parameter is named as a list, it holds one range. A new V72 range is
            ' made, and its index, start address and end address are copied unchanged, so the
            ' source index is kept rather than renumbered by list position.
            Dim ReturnValue As New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ReturnValue.Index = sourceList.Index
            ReturnValue.StartAddress = sourceList.StartAddress
            ReturnValue.EndAddress = sourceList.EndAddress

            Return ReturnValue

        End Function
#End Region

    End Class

End Namespace
