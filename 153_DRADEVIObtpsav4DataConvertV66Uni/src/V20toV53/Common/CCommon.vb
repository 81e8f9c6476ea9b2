' Declares a shared helper that takes a V20 edit-flag enumeration value and returns a value of the
' V53 edit-flag enumeration.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Namespace V20toV53.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Dim enumEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Return enumEditFlag
        End Function

    End Class
End Namespace
