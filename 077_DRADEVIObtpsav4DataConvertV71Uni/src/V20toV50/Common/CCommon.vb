' GetEditFlag returns the v50 edit-flag enum's default value whatever v2 flag it is given.
Option Strict Off
Option Explicit On


Namespace V20toV50.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Return Nothing
    End Function

End Class
End Namespace
