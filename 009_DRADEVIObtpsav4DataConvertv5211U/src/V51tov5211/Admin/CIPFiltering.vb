' Copies V51 IP filtering settings into the V5211 object. These are an admission rule and a
' rejection rule, each made of an enable switch and a list of address ranges. ConvertItem handles
' both rules the same way and calls ConvertList once per range to build each V5211 range.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V51tov5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace V51tov5211.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new object that is handed
        ''' back to the caller; otherwise dest is filled in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' Nullチェック
            If dest Is Nothing = True Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '--　接続許可　--
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended with Add and the list is not cleared first. A dest
                        ' that already holds ranges therefore ends with its old entries followed
                        ' by the source's, in source order, and an empty source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                '--　接続拒否　--
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Despite its name, builds a single new V5211 range from one V51 range by copying its
        ''' index and its start and end addresses unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
