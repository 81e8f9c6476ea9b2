' Converts V6.11 IP filtering settings into a V6.7 object with separate admission and rejection
' rules. ConvertItem copies each rule's enable flag and passes every address range to ConvertList.
' ConvertList builds a fresh V6.7 range with the same index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV67.Common

Namespace V611toV67.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' [Unity]IPFilter制限のクラスを受取り、[Unity]V67に変換したクラスを返却する関数
        ''' </summary>
        ''' <param name="source">[Unity] IPFilter制限クラス</param>
        ''' <returns>[Unity] IPFilter制限クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV67.Device.AdminSetting.Network.CIPFiltering) As DataObjectV67.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0

            ' When dest is Nothing, the target is created here, and because dest is ByRef the
            ' caller also receives it.
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended rather than replaced, so ranges already in a given dest
                    ' stay ahead of the new ones. With a Count of 0, the loop does not run.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' The same counter is reused, and the For statement restarts it at 0 for the
                    ' rejection ranges.
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With
                
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V6.7 range on each call, copying Index, StartAddress and EndAddress
        ''' unchanged, so the result never is the source object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objNewClass As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With objNewClass
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return objNewClass
        End Function

    End Class

End Namespace
