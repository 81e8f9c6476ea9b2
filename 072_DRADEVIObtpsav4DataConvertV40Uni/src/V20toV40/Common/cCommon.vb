' Provides a shared helper for the V20-to-V40 converters that accepts an edit flag of the V20
' enumeration and hands back a value typed as the V40 edit-flag enumeration.
Namespace V20toV40.Common
Public Class CCommon

    ''' --------------------------------------------------------------<summary>
    ''' EditFlagクラスの値を返す。 </summary>
    ''' <param name="objEditFlag">変換元データ(V20)</param>
    ''' <returns>変換変換先データ(V40)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Dim _edit As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

        Return _edit
    End Function
End Class
End Namespace
