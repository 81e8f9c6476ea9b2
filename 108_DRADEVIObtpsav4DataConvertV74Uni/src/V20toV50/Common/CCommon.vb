Namespace V20toV50.Common
''' <summary>
''' Maps common values from the V2 data objects to their V50 types.
''' </summary>
Public Class CCommon

    '
    ' Function Name : GetEditFlag
    '
    ' Input : ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag
    ' Output: v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Dim objRes As New v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Return objRes
    End Function
End Class
End Namespace
