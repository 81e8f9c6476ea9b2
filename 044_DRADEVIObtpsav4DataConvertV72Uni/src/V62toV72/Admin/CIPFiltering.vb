' Copies V62 IP filtering settings into a V72 object. The admission and rejection parts each get
' their enable flag and their address ranges, and ConvertList rebuilds each range. ConvertItem
' fills the object it is given, or creates one when it receives Nothing, and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network

Namespace V62toV72.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim idx As Integer = 0
            ' Because dest is ByRef, a new object made here also replaces the caller's Nothing
            ' variable.
            If (dest Is Nothing) Then
                dest = New bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable


                    ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                    ' them and gets the source ranges after them. An empty source list runs no
                    ' iterations (0 To -1).
                    For idx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next idx
                End With

                '変換元にあって、変換先にもあるもの
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next idx
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' The Index value is copied as it is and is not renumbered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return New bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {
                .Index = sourceList.Index,
                .StartAddress = sourceList.StartAddress,
                .EndAddress = sourceList.EndAddress}

        End Function
    End Class
End Namespace
