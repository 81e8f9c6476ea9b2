' Converts the V54 network IP filtering settings, made up of an admission list and a rejection
' list of address ranges, into the V72 form. ConvertItem copies each list's enable switch and
' passes every range through ConvertList, which builds one V72 range from one V54 range.
Option Strict On
Option Explicit On

Namespace V54toV72.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 単一のアイテムを変換する。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' When dest is Nothing, a new object is created and handed back through the ByRef
            ' parameter; an existing dest is filled in place, and its Admission and Rejection
            ' objects must already exist.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the existing AddressRangeList without clearing it, so
                    ' any ranges already on dest are kept ahead of the converted ones, and an
                    ' empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' コレクションのアイテムを変換する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Index, StartAddress and EndAddress are copied as they are, so indexes are not
            ' renumbered and each list keeps the source order.
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With { _
                        .Index = sourceList.Index, _
                        .StartAddress = sourceList.StartAddress, _
                        .EndAddress = sourceList.EndAddress}
        End Function
    End Class
End Namespace
