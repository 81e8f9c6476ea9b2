' Converts V3.2 IP filtering settings and their address ranges to V3.1 by forwarding to the
' library's V32toV31.Admin.CIPFiltering. This class adds no state or checks, and because it shares
' the library class's name, both calls are fully qualified.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter


Namespace V32toV31.Admin
    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' ２つのデータオブジェクト間で IPフィルタリング アイテム情報 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            ' A bare CIPFiltering would name this class and recurse. The caller should use the
            ' returned V3.1 object, because the library decides how the ByRef dest is treated.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間で IPアドレス範囲 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts one address-range object from sourceList. Despite its name, the parameter
            ' is a single CFilteringAddressRange, and the library's result is returned as is.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class


End Namespace
