' Declares a shared function that takes a V2.0 edit flag and has the V3.22 edit flag type as its
' result.
Namespace V20toV322.Common
Public Class CCommon

    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

        End Select

    End Function

End Class
End Namespace
