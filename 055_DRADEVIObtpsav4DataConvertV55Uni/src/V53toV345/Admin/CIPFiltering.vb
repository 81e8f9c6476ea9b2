' Converts IP filtering settings from the V53 network admin object to the V345 one. ConvertItem
' copies the enable flags of the admission and rejection sides and turns each of their address
' ranges into a new V345 range through ConvertList.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV345.Common

Namespace V53toV345.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' dest is allocated when it is Nothing. Ranges are appended, so any ranges already in a
        ''' passed dest stay in front of the converted ones. An empty source list runs no
        ''' iterations, since the loop goes from 0 to -1.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering,
                                        ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering
                                       ) As DataObjectV345.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering()
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Returns a new range with Index, StartAddress and EndAddress copied, leaving the source
        ''' range unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                                     ) As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ConvertList = New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With ConvertList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With


            Return ConvertList


        End Function
    End Class

End Namespace
