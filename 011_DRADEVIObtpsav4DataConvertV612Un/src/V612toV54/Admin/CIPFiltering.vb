' Converts V612 IP filtering settings to V54. ConvertItem copies the admit and reject enable flags
' and passes each address range through ConvertList, which copies one range's index, start address
' and end address. Converted ranges are appended to the destination lists in source order, and the
' ByRef dest receives a new object when it is Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV54.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V612toV54.Admin
    Public Class CIPFiltering

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(単体)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2013/02/01</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV54.Device.AdminSetting.Network.CIPFiltering) As DataObjectV54.Device.AdminSetting.Network.CIPFiltering

            Dim _index As Integer = 0

            '移動先が空の場合　インスタンスを生成
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Network.CIPFiltering
            End If

            ' When an existing dest is passed in, its ranges are kept and the converted ones are
            ' added after them. For example, one existing admission range plus two source ranges
            ' gives three.
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' A source list with Count 0 gives an upper bound of -1, so the loop body does
                    ' not run and nothing is added.
                    For _index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(_index)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For _index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(_index)))
                    Next

                End With

            End With

            ' Returns the same object that the caller's dest variable now refers to.
            Return dest

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2013/02/01</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite the parameter name, this converts a single range, and its values are copied
            ' unchanged into a new V54 object.
            Dim _return As New DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With _return

                ' Index is carried over from the source rather than renumbered from the range's
                ' position in the list.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return _return

        End Function

    End Class
End Namespace
