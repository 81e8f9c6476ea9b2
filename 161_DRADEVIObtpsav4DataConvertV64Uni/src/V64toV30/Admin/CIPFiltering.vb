' Copies IP filtering settings from V64 to V30 by hand, with no intermediate version. ConvertItem
' copies the admission and the rejection section in turn. Each section gets its enable flag plus
' one converted copy of every address range, and ConvertList makes each of those copies.
Imports KMV30 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30
Imports KMV31 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV31
Imports KMV23 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV23
Imports KMV20 = DRADEVIO.bt.psa.v2.DataObject

Imports KMV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports KMV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30

Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V20 = DRADEVIO.bt.psa.v2.DataObject

Imports KMV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23


Imports KMV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports KMV30toV23commonFuncs = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CCommonFuncs

Namespace V64toV30.Admin

Public Class CIPFiltering
    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing, its variable receives the newly created
    ''' object. Ranges are appended with Add and the list is never cleared. A dest that already
    ''' holds ranges therefore keeps them, and converting into the same dest twice lists every range
    ''' twice.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As KMV64.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V30.Device.AdminSetting.Network.CIPFiltering) As V30.Device.AdminSetting.Network.CIPFiltering
        ' One index variable serves both loops. Each loop resets it at its start.
        Dim intIndex As Integer = 0
        If dest Is Nothing Then
            dest = New V30.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' With an empty range list the loop runs from 0 to -1 and adds nothing, leaving
                ' only the enable flag copied.
                For intIndex = 0 To (source.Admission.AddressRangeList).Count - 1 ' Admission
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With
            ' The rejection section is filled the same way as admission, independently of it.
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For intIndex = 0 To (source.Rejection.AddressRangeList).Count - 1 ' Rejection
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Despite its name, this converts a single address range. Index, start and end addresses are
    ''' copied as-is, with no check that start precedes end.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As KMV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function

End Class

End Namespace
