' Holds the common helper for the V20-to-V611 path that maps the v2 edit-flag enumeration onto the
' V611 one imported above.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V20toV611.Common
Public Class CCommon
#Region "Publicメソッド"
    ''' <summary>
    ''' 旧型から新型への編集フラグの変換
    ''' </summary>
    ''' <param name="objEditFlag">編集</param>
    ''' <returns>変換後データ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        Dim editFlag As CEnumDefine.EEditFlag
        Return editFlag
    End Function
#End Region

End Class
End Namespace
