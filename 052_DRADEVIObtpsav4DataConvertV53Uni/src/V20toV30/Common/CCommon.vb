' Offers a shared helper that accepts a version 2 edit flag and returns a value typed as the
' version 3 edit-flag enum.
Namespace V20toV30.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim objOut As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Return objOut
        End Function

    End Class
End Namespace
