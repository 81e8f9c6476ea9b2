Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V20toV32.Common
    Public Class CCommon
        ''' <summary>
        ''' Get the v3.2 edit flag; returns the default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned, so the result is always the zero value of the v3.2
            ' EEditFlag enum, whatever is passed.
            Dim enumEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            Return enumEditFlag
        End Function
    End Class
End Namespace
