Namespace V20toV41.Common
'''
'''<summary>
'''CCommonクラス
'''</summary>
Public Class CCommon

    ''' <summary>
    ''' EditFlag データ変換
    ''' </summary>
    ''' <param name="objEditFlag">変換前情報</param>
    ''' <returns>変換後のEditFlag値</returns>
    ''' <remarks>2010.04.01 データHDDコピー情報関連IF内部形式追加</remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

    End Function
End Class
End Namespace
