' Copies IP filtering settings from the V515s admin data object into the V66 one, creating the
' destination when Nothing is passed. For both the Admission and Rejection sections, the enable
' flag is copied and each address range is converted by ConvertList and appended. Ranges are added
' after any already in dest, so calling ConvertItem twice on the same object leaves duplicate
' entries. The Admission and Rejection sub-objects and their lists must already exist in dest.
Imports ProgramKeyV515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports ProgramKeyV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting

Namespace V515stoV66.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As ProgramKeyV515s.Network.CIPFiltering, ByRef dest As ProgramKeyV66.Network.CIPFiltering) As ProgramKeyV66.Network.CIPFiltering
            Dim intIndex As Integer = 0
            If dest Is Nothing Then
                dest = New ProgramKeyV66.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V66 range holding the source's Index, StartAddress and EndAddress
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As ProgramKeyV515s.Network.Parameter.CFilteringAddressRange) As ProgramKeyV66.Network.Parameter.CFilteringAddressRange
            Dim destList As New ProgramKeyV66.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function
    End Class
End Namespace
