' Copies IP filtering settings from the V66 network admin model into the V65 model, for both the
' admission and the rejection rule sets. ConvertItem copies each set's enable flag and appends a
' converted copy of every address range. ConvertList builds each copy from the range's index,
' start address and end address.
Option Strict On
Option Explicit On

Imports KON_Device = DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports Imp_KON_Device = DRADEVIO.bt.psa.v4.DataObjectV66.Device


Namespace V66toV65.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 󥹥ͥ졼ȥǡ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Imp_KON_Device.AdminSetting.Network.CIPFiltering, ByRef dest As KON_Device.AdminSetting.Network.CIPFiltering) As KON_Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A supplied dest is not cleared, so converted ranges are appended after any ranges it
            ' already holds. With Nothing, a new object is created and returned through the ByRef
            ' parameter as well.
            If dest Is Nothing Then
                dest = New KON_Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'IPե륿󥰥
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source range list adds nothing, but IsEnable is still copied.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                'IPե륿󥰵
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Imp_KON_Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As KON_Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New KON_Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function


    End Class
End Namespace
