' Converts V20 address book entries and IP filtering settings to the V74 device model. The address
' book and IPv4 filtering methods chain the V20toV23, V23toV30 and V30toV74 stage converters. Each
' stage's result goes to the next, and the caller's destination goes only to the last stage. IPv6
' filtering skips that chain and fills the V74 IPv6 admission and rejection lists directly from
' the V20 Admission and Rejection data, mapping each address range with a local method.
Imports EDS = DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DEV = DRADEVIO.bt.psa.v2.DataObject.Device
Imports PLG = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V20toV74.Address
Public Class CAbbr

    '--------------------------------------------------------------------------------
    '   機能：アドレス帳一覧情報を移行する
    ' 引数：V20のアドレス帳一覧情報 
    '   戻値：V74のアドレス帳一覧情報
    '--------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DEV.Address.CAbbrCollection) As EDS.Address.CAbbrCollection
        ' Each stage returns a collection in its own model that the next stage consumes, and the
        ' V23 and V30 collections are held only in locals.
        Dim lclist As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        Dim _abbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(lclist)
        Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.CreateCollection(_abbr)
    End Function
    '--------------------------------------------------------------------------------
    '   機能：アドレス帳一覧情報を移行する
    ' 引数：V20のアドレス帳一覧情報 
    '   戻値：V74のアドレス帳一覧情報
    '--------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DEV.Address.CAbbrCollection, ByRef destList As EDS.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim lclist As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        Dim _abbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(lclist)
        ' intStartIndex and destList are used only by the V74 stage, whose Integer result is
        ' returned unchanged.
        Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.MoveCollection(_abbr, destList, intStartIndex)
    End Function
    '--------------------------------------------------------------------------------
    '   機能：アドレス項目情報を移行する
    ' 引数：V20のアドレス項目情報
    '   戻値：V74のアドレス項目情報
    '--------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DEV.Address.CAbbr, ByRef dest As EDS.Address.CAbbr) As EDS.Address.CAbbr
        ' The intermediate destinations start as Nothing; only dest comes from the caller and is
        ' passed ByRef to the final stage.
        Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing

        Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Address.CAbbr.ConvertItem( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, _V23), _V30), dest)
    End Function
End Class
End Namespace
Namespace V20toV74.Admin
Public Class CIPFiltering

    '--------------------------------------------------------------------------------
    '   機能：管理者設定 - IPフィルタリング設定情報を移行する
    ' 引数：V20の管理者設定 - IPフィルタリング設定情報
    '   戻値：V74の管理者設定 - IPフィルタリング設定情報
    '--------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DEV.AdminSetting.Network.CIPFiltering, ByRef dest As EDS.AdminSetting.Network.CIPFiltering) As EDS.AdminSetting.Network.CIPFiltering
        Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim _V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' Converts the IPv4 filtering block through all three stages and returns the V74
        ' CIPFiltering produced by the last stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Admin.CIPFiltering.ConvertItem(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, _V23), _V30), dest)
    End Function

    '--------------------------------------------------------------------------------
    '   機能：管理者設定 - IPフィルタリング設定 入力許可/拒否設定 入力許可/拒否IPアドレス帯域設定情報を移行する
    ' 引数：V20の管理者設定 - IPフィルタリング設定 入力許可/拒否設定 入力許可/拒否IPアドレス帯域設定情報
    '   戻値：V74の管理者設定 - IPフィルタリング設定 入力許可/拒否設定 入力許可/拒否IPアドレス帯域設定情報
    '--------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DEV.AdminSetting.Network.Parameter.CFilteringAddressRange) As EDS.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Takes no destination: each stage returns its own range object, which becomes the input
        ' to the next stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Admin.CIPFiltering.ConvertList( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function

End Class
End Namespace
Namespace V20toV74.Admin
''' <summary>
''' Fills the IPv6 part of a V74 filtering object from V20 filtering data without using the stage
''' converters.
''' </summary>
Public Class CIPv6Filtering
    '--------------------------------------------------------------------------------
    '   機能：管理者設定 - IPフィルタリング設定情報を移行する
    ' 引数：V20の管理者設定 - IPフィルタリング設定情報
    '   戻値：V74の管理者設定 - IPフィルタリング設定情報
    '--------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DEV.AdminSetting.Network.CIPFiltering, ByRef dest As EDS.AdminSetting.Network.CIPFiltering) As EDS.AdminSetting.Network.CIPFiltering
        ' A single loop counter shared by both range loops below.
        Dim i As Integer = 0

        ' V22 からは IPv6Filtering側がAdmission, Rejectionを持っているので、
        ' ConvertItem()に渡されるオブジェクトが空参照の場合は初期化する
        If dest Is Nothing Then
            dest = New EDS.AdminSetting.Network.CIPFiltering
        End If

        ' Only the IPv6Admission and IPv6Rejection members of dest are written here; anything else
        ' already in dest is left as it was.
        With dest

            ' Admission
            With .IPv6Admission
                ' Reads the V20 Admission block, so source, source.Admission and source.Rejection
                ' must all be set or this method throws NullReferenceException.
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended rather than replacing existing entries. If dest already
                ' holds 1 IPv6 admission range and the source has 2, the list ends with 3. With an
                ' empty source list the loop runs 0 To -1 and adds nothing, but IsEnable is still
                ' copied.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Calls the ConvertList defined in this class, which copies fields directly,
                    ' not the chained CIPFiltering.ConvertList.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            'Rejection
            With .IPv6Rejection
                ' Follows the same pattern as admission: the flag is copied, then the ranges are
                ' appended in source order.
                .IsEnable = source.Rejection.IsEnable

                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With

        ' Returns dest, which the caller also sees through ByRef, including when it was created
        ' above.
        Return dest
    End Function

    '--------------------------------------------------------------------------------
    '   機能：管理者設定 - IPフィルタリング設定 入力許可/拒否設定 入力許可/拒否IPアドレス帯域設定情報を移行する
    ' 引数：V20の管理者設定 - IPフィルタリング設定 入力許可/拒否設定 入力許可/拒否IPアドレス帯域設定情報
    '   戻値：V74の管理者設定 - IPフィルタリング設定 入力許可/拒否設定 入力許可/拒否IPアドレス帯域設定情報
    '--------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DEV.AdminSetting.Network.Parameter.CFilteringAddressRange) As EDS.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Creates a new V74 range and assigns Index, StartAddress and EndAddress as they are, with
        ' no validation or format change.
        Dim dest As EDS.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            New EDS.AdminSetting.Network.Parameter.CFilteringAddressRange( _
        ) With { _
            .Index = source.Index, _
            .StartAddress = source.StartAddress, _
            .EndAddress = source.EndAddress _
        }

        ' The cast is to the type dest already has, so it does not change the value.
        Return CType(dest, EDS.AdminSetting.Network.Parameter.CFilteringAddressRange)
    End Function

End Class
End Namespace
