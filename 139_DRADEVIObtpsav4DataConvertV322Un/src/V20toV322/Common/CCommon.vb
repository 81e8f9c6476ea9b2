' Gives a V322 edit flag for a v2 one, returning Nothing, the enum default, for any input.
Namespace V20toV322.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As _
        DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Return Nothing

    End Function
End Class


End Namespace
