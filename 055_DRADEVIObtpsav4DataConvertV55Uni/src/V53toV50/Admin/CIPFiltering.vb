' Converts IP filtering settings from the V53 model to V50. The admission and rejection blocks
' each copy their enable switch and rebuild their address ranges one by one through ConvertList.
Imports BaseV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports BaseV55 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports ModelConvert = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV50.Common.CCommon

Namespace V53toV50.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' When dest is Nothing, a new object is made and passed back through the ByRef parameter.
    ''' Ranges are appended with Add, so any ranges already in a supplied dest stay ahead of the
    ''' converted ones, and an empty source list adds none.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As BaseV55.Device.AdminSetting.Network.CIPFiltering _
                                     , ByRef dest As BaseV50.Device.AdminSetting.Network.CIPFiltering) _
            As BaseV50.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New BaseV50.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As BaseV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As BaseV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each range becomes a new V50 object whose index and start and end addresses are copied
        ' unchanged.
        Dim list = New BaseV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        With list
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return list

    End Function

End Class
End Namespace
