' Converts V52 IP filtering settings to V53. ConvertItem copies the admission and rejection enable
' flags and passes each address range through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Namespace V52toV53.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Creates dest when it is Nothing. Ranges are appended to dest's existing lists rather than
    ''' replacing them, so a dest that already holds ranges keeps those first, followed by the
    ''' source ranges in order.
    ''' </summary>
    Public Shared Function ConvertItem(source As V52.CIPFiltering, ByRef dest As V53.CIPFiltering) As V53.CIPFiltering

        Dim iCnt As Integer = 0

        If dest Is Nothing Then
            dest = New V53.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' 排他アドレスリスト
                For iCnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(iCnt)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                ' 拒否アドレスリスト
                For iCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(iCnt)))
                Next

            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V53 range with Index, StartAddress and EndAddress copied unchanged from the
    ''' source.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As V52.Parameter.CFilteringAddressRange) As V53.Parameter.CFilteringAddressRange
        Dim dest As New V53.Parameter.CFilteringAddressRange

        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function
End Class
End Namespace
