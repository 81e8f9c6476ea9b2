' Copies IP filtering settings into a target CIPFiltering: an admission list and a rejection list
' of address ranges, each with an enable flag. ConvertItem reuses or creates the target and
' appends a fresh copy of each source range made by ConvertList, so the target and the source hold
' no range object in common.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter
Imports NetworkSetting = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network

Namespace V52toV345.Admin
    ''' <summary>
    ''' Convert IPFiltering from MFP52 to MFP30
    ''' UnityToUnity Convert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert Filtering
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As NetworkSetting.CIPFiltering, ByRef dest As NetworkSetting.CIPFiltering) As NetworkSetting.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a caller that passes Nothing also gets the new object through its
            ' variable.
            If dest Is Nothing Then
                dest = New NetworkSetting.CIPFiltering
            End If

            With dest

                '-- CAdmission begin 
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after any already in the target list, which is not
                    ' cleared first. A source list with Count 0 leaves it unchanged, since the
                    ' loop then runs from 0 to -1.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With
                '-- CAdmission end 

                '-- CRejection begin 
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection ranges follow the same appending rule as the admission list.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With
                '-- CRejection end 
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert List in parameter
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As CFilteringAddressRange
            ' A new range object is built on every call, copying Index, StartAddress and
            ' EndAddress, so the target list never holds the same range object as the source.
            Dim destList As New CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function
    End Class
End Namespace
