' Converts V41 IP filtering settings into V55 ones. ConvertItem copies the enable flag of the
' admission side and the rejection side. It passes each address range through ConvertList, which
' builds a new V55 range from the index, start address and end address.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace V41toV55.Admin
Public Class CIPFiltering


#Region "コンストラクタ"

#End Region

#Region "public Static Method"

    ''' <summary>
    ''' dest is ByRef, so a Nothing argument is replaced by a new object that the caller also
    ''' receives. Converted ranges are appended to dest's existing lists, so ranges already held by
    ''' a supplied dest stay in front of them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering,  _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) _
                                       As  _
                                       DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering

        Dim ii As Integer = 0

        'Nullなら新規作成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering

        With dest

            With .Admission

                .IsEnable = source.Admission.IsEnable

                ' With an empty source list the loop runs from 0 To -1, that is zero times, and
                ' the destination list is left as it was.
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

    Public Shared Function ConvertList(ByVal sourceList As  _
                                       DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange)  _
                               As  _
                               DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


        Dim destList As New  _
                           DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList

            ' The index and both addresses are copied unchanged; start and end are neither
            ' validated nor reordered.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress


        End With
        Return destList


    End Function


#End Region

End Class
End Namespace
