Option Explicit On
Option Strict On

Imports PS3 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports PS2 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports Conv322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin


Namespace V322toV23.Admin

    Public Class CIPFiltering

        '************************************************************
        '　機能： Device classのIPFilteringの定義であるCIPFilteringから
        'ProtocolConverter用のDeviceのNetworkの定義のIPFilteringであるCIPFiltering
        'への変換操作を行う
        '
        '　引数:   source　　Device class用のIPFilteringの定義であるCIPFilteringクラスのオブジェクト
        '          dest  　　ProtocolConverter用のDeviceのNetworkの定義であるCIPFilteringの
        '                    オブジェクト
        '
        '　戻り値: ProtocolConverter用のDeviceのNetworkに定義されるCIPFilteringクラスの
        '          オブジェクトを返す
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertItem(ByVal source As PS3.Device.AdminSetting.Network.CIPFiltering, _
                                             ByRef dest As PS2.Device.AdminSetting.Network.CIPFiltering) _
                        As PS2.Device.AdminSetting.Network.CIPFiltering

            ' Because dest is ByRef, an object the delegate assigns to it reaches the caller's
            ' variable as well as the return value.
            Return Conv322.CIPFiltering.ConvertItem(source, dest)

        End Function

        '************************************************************
        '　機能： Device class用のFilteringAddressRangeをProtocolConverter用の
        'FilteringAddressRangeへの変換を行う
        '
        '　引数:   sourceList:変換前のDevice classのFilteringAddressRangeオブジェクト
        '
        '　戻り値: 変換後のProtocolConverter用のFilteringAddressRangeオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertList(ByVal sourceList As PS3.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As PS2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As PS2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is passed, so the range object returned comes wholly from the
            ' delegate. Under Option Strict On this assignment compiles only if the delegate's
            ' return type widens to the v2.3 range type.
            destList = Conv322.CIPFiltering.ConvertList(sourceList)

            Return destList
        End Function

    End Class

End Namespace
