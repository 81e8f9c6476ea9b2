' Offers a shared helper that accepts a version 2 edit flag and returns a value typed as the
' version 5 edit-flag enum.
Imports DRADEVIO.bt.psa.v4.ObjectDefine

Namespace V20toV50.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim objOut As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Return objOut
        End Function

    End Class
End Namespace
