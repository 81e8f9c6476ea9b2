' Converts IP filtering settings and filtering address ranges from v2 to v4.0 by chaining the
' V20toV23, V23toV30 and V30toV40 converters, innermost first. The class keeps no state, so each
' call stands alone.
Option Strict On
Option Explicit On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject

Imports dos23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports dos30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports dos40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports dco20 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV40.Admin
    ''' <summary>
    ''' 本機の管理>本機の設定>IP フィルタリングを設定するインタフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "メソッド定義"

        ''' <summary>
        ''' 変換するメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As dos20.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As dos40.Device.AdminSetting.Network.CIPFiltering) As dos40.Device.AdminSetting.Network.CIPFiltering

            ' Nothing is passed as the destination to the two intermediate stages, so the caller's
            ' dest reaches only the V30toV40 step, whose result is returned.
            Return V30toV40.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(dco20.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 変換するメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dos20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                    As dos40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address-range conversion takes no destination. Each stage's return value feeds
            ' the next, and the V30toV40 result is returned as is.
            Return V30toV40.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(dco20.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function

#End Region

    End Class

End Namespace
