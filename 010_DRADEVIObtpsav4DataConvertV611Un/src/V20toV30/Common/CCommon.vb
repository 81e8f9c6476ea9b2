' Edit-flag helper for V2.0-to-V3.0 conversion. It returns an unassigned local, which holds the
' enum's default value.
Namespace V20toV30.Common


    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim objNewEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return objNewEditFlag
        End Function

    End Class
End Namespace
