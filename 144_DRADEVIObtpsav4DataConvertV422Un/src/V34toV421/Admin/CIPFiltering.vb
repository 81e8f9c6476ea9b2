' Converts V34 network CIP filtering settings into the V421 shape. ConvertItem copies the enable
' flags of the admission and rejection blocks and passes each address range through ConvertList,
' which builds a new V421 range from its Index, StartAddress and EndAddress. The caller may pass
' an existing dest. Converted ranges are appended to what dest already holds, and the same object
' comes back through both the ByRef parameter and the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421.Common

Namespace V34toV421.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) _
                    As DataObjectV421.Device.AdminSetting.Network.CIPFiltering

            'If dest Is Nothing, so new 
            Dim i As Integer = 0
            ' Because dest is ByRef, the object created here also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering()
            End If
            ' Both With blocks write into dest.Admission and dest.Rejection in place, so those
            ' objects must already exist on dest.
            With dest
                'Convert Filtering 
                'Convert Admission 
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added, not replaced, so converting twice into the same dest lists
                    ' every range twice. An empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                'Convert Rejection 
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
        ''' Each call returns a new object, so dest never shares range instances with source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            'convert for AddressList
            Dim obj As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With obj
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return obj

        End Function

    End Class
End Namespace
