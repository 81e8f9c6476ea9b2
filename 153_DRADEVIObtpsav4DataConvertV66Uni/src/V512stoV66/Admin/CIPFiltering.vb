' Copies V512s IP filtering settings into the V66 filtering object. The settings are an admission
' rule set and a rejection rule set, each with an enable flag and a list of address ranges.
' ConvertItem handles both rule sets and calls ConvertList once per range to build each V66 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter

Namespace V512stoV66.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' データコピー処理を行います
        ''' </summary>
        ''' <param name="source">変換元のNWカードの情報</param>
        ''' <param name="dest">設定する情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''   2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        '''  </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering,
                                  ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim dblCount As Integer

            ' When dest is Nothing, a new object is created and, because dest is ByRef, it is
            ' handed back to the caller as well.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to whatever list dest already holds.
                    ' Nothing is cleared first, so an existing dest keeps its earlier ranges ahead
                    ' of the new ones, and an empty source list adds nothing.
                    For dblCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(dblCount)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For dblCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(dblCount)))
                    Next
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' コレクション要素のコピー処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>設定するコレクション</returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''   2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        ''' </history>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange

            ' Builds one new V66 range from a single source range, copying its index and its start
            ' and end addresses unchanged.
            Dim dest As New CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class
End Namespace
