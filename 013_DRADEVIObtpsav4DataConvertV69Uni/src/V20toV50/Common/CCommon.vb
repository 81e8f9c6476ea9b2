' Maps a v2.0 edit flag to the v5.0 edit-flag enum; objEditFlag is never read, so the result is
' the local's default.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V20toV50.Common
    Public Class CCommon

        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim objReturn As bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Return objReturn
        End Function

    End Class
End Namespace
