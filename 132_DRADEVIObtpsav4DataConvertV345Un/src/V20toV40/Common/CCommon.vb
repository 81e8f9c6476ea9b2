' Declares the V20-to-V40 mapping from the v2 edit-flag enumeration to the v4 edit-flag
' enumeration.
Namespace V20toV40.Common
''' <summary>
''' 構造体を変換するCommonクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
    End Function
End Class
End Namespace
