' Returns the V53 EEditFlag type's default value, because rtnEditFlag is never assigned;
' objEditFlag does not affect the result.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V20toV53.Common
	Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Dim rtnEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Return rtnEditFlag
        End Function


    End Class

End Namespace
