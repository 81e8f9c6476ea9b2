' Converts v5.3 network IP filtering settings to v2.3 in two hops, first to v3.0 and then to v2.3.
' ConvertItem converts a whole IP filtering object: the v3.0 step starts from a Nothing
' destination, and the caller's dest goes to the v2.3 step. ConvertList does the same for a
' filtering address range, with no destination argument at either hop.
Option Strict On
Option Explicit On
Option Infer Off

Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin

Namespace V53toV23.Admin
''' <summary>
''' All members are Shared and there are no fields, so each call depends only on its arguments and
''' on the two converters it calls.
''' </summary>
Public Class CIPFiltering
    ''' <summary>
    ''' v5.3 IPフィルタのItemデータをv2.3 に変換
    ''' </summary>
    ''' <param name="source">v5.3のIPフィルタ</param>
    ''' <param name="dest">v2.3のIPフィルタ</param>
    ''' <returns>変換先IPフィルタ</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As ObjV53.CIPFiltering _
                                               , ByRef dest As ObjV23.CIPFiltering) As ObjV23.CIPFiltering

        'v5.3変換元
        Dim oWorkSorce As ObjV53.CIPFiltering = source

        'v3.0データ
        Dim oWork As ObjV30.CIPFiltering

        'v3.0変換先
        Dim oWorkDest As ObjV30.CIPFiltering = Nothing

        'v5.3 IPフィルタのItemデータをv3.0 に変換
        oWork = ConvV53toV30.CIPFiltering.ConvertItem(oWorkSorce, oWorkDest)

        'v2.3 に変換しdestとして返す
        Return ConvV30toV23.CIPFiltering.ConvertItem(oWork, dest)

    End Function

    ''' <summary>
    ''' v5.3 IPアドレスフィルタ範囲をv2.3に変換
    ''' </summary>
    ''' <param name="sourceList">変換元項目</param>
    ''' <returns>変換先項目</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As ObjV53.Parameter.CFilteringAddressRange) As ObjV23.Parameter.CFilteringAddressRange

        'v3.0に変換
        Dim oWork As ObjV30.Parameter.CFilteringAddressRange = ConvV53toV30.CIPFiltering.ConvertList(sourceList)

        'v2.3に変換して返す
        Return ConvV30toV23.CIPFiltering.ConvertList(oWork)

    End Function

End Class
End Namespace
