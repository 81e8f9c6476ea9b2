' Holds shared helpers for the v20-to-v34 conversion; its single Shared function takes a v2
' edit-flag enum value and returns a value of the v34 edit-flag enum type.
Namespace V20toV34.Common
    Public Class CCommon

#Region "Concrete Function"

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Dim destEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            Return destEditFlag
        End Function
#End Region

    End Class
End Namespace
