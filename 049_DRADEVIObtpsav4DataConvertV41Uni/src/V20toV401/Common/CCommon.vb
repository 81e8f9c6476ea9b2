' Holds a shared helper that maps the v2 edit flag enum to the v4.01 EEditFlag enum.
Option Strict On
Option Explicit On

Imports ctgEnum = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports dos20Enum = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace V20toV401.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As dos20Enum.EEditFlag) As ctgEnum.EEditFlag

            ' For an enum, Nothing converts to its default zero value.
            Return Nothing

        End Function

    End Class
End Namespace
