' Converts V61 IP filtering settings to V66. ConvertItem copies the enable flag of the admission
' and rejection settings and converts each of their address ranges through ConvertList, which
' builds one V66 range from one V61 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Common

Namespace V61toV66.Admin
    Public Class CIPFiltering


        '-------------------------------------------------------------------------------
        ' 機能：データ変換関数
        '　引数：source データオブジェクト(読込時)
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Network.CIPFiltering _
                                        , ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering _
                          ) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim itemLoop As Integer = 0

            ' When dest is Nothing, a new object is made and, because dest is ByRef, also handed
            ' back to the caller.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the destination list without clearing it, so a dest
                    ' that already holds ranges keeps them and gains the converted ones after
                    ' them. An empty source list adds nothing.
                    For itemLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(itemLoop)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection ranges follow the same appending rule as the admission ranges,
                    ' reusing itemLoop as the counter.
                    For itemLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(itemLoop)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Takes one range, not a list, and copies Index, StartAddress and EndAddress into a newly
        ''' created V66 object, so the result is never the source instance itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function
    End Class
End Namespace
