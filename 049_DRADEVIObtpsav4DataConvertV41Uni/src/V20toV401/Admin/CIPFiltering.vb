' Converts IP filtering settings and address ranges from v2 straight to v4.01 through the
' V20toV401 converter of the DataConvertV401 library. It takes one step, with no intermediate
' versions. The class keeps no state, so each method stands alone.
Option Strict On
Option Explicit On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dos401 = DRADEVIO.bt.psa.v4.DataObjectV401

Imports dco401 = DRADEVIO.bt.psa.v4.DataConvertV401

Namespace V20toV401.Admin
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
                                           ByRef dest As dos401.Device.AdminSetting.Network.CIPFiltering) As dos401.Device.AdminSetting.Network.CIPFiltering

            ' Both source and the caller's ByRef dest go straight to the library, and its result
            ' is returned as is.
            Return dco401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 変換するメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dos20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                    As dos401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range has no destination argument, so the library's returned object is
            ' the whole result.
            Return dco401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertList(source)

        End Function

#End Region

    End Class

End Namespace
