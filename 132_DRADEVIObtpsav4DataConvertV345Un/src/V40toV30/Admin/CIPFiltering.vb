' Converts V40 IP filtering settings to V30 by copying the enable flag and every address range of
' both the admission and the rejection lists. A missing destination is created, while an existing
' one is filled in place and also returned.
Imports Create = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports elm = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports SourceNetwork = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network

Namespace V40toV30.Admin
Public Class CIPFiltering
#Region "Public Method"

    ''' ************************************************************************************************
    ''' <summary>
    ''' Convert To V30 Data
    ''' </summary>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <create>2009/02/13</create>
    ''' <update></update>
    ''' <hisotry></hisotry>
    ''' ************************************************************************************************
    Shared Function ConvertItem(ByVal source As SourceNetwork.CIPFiltering, ByRef dest As Create.CIPFiltering) As Create.CIPFiltering
        Dim i As Integer = 0
        ' Because dest is ByRef, a newly created object also becomes the caller's variable.
        If dest Is Nothing Then
            dest = New Create.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended rather than replaced, so a dest that already holds ranges
                ' keeps them and gains the converted ones after them; an empty source list runs
                ' from 0 to -1 and adds nothing.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                ' Rejection ranges are handled exactly like admission ranges, reusing the same
                ' counter.
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest

    End Function

    Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As elm.CFilteringAddressRange
        ' Each call builds a new V30 range and copies Index, StartAddress and EndAddress
        ' unchanged.
        Dim DestList As New elm.CFilteringAddressRange
        With DestList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return DestList
    End Function

#End Region


End Class
End Namespace
