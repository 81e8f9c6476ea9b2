' Converts IP filtering settings from the V40 network admin model to the V322 one, both the whole
' setting and a single filtering address range. Each call is forwarded to CIPFiltering in the
' DataConvertV322 V40toV322.Admin namespace.
Option Strict Off
Option Explicit On

Imports v40CIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
Imports v322CIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
Imports v40CFilteringAddress = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports v322CFilteringAddress = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Admin


Namespace V40toV322.Admin
''' <summary>
''' CIPFiltering を変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v40CIPFiltering, _
                                       ByRef dest As v322CIPFiltering) As v322CIPFiltering

        ' dest is ByRef, so the delegated conversion receives the caller's own variable.
        Return ConvV322.CIPFiltering.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' データコレクションを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v40CFilteringAddress) _
     As v322CFilteringAddress

        ' Though named ConvertList, it takes and returns a single CFilteringAddressRange with no
        ' destination argument, so the result is always whatever the delegated call returns.
        Return ConvV322.CIPFiltering.ConvertList(source)
    End Function

End Class
End Namespace
