' Provides a shared function that takes a V20 edit-flag enumeration value and returns a value of
' the V50 edit-flag enumeration type.
Namespace V20toV50.Common
    '''<summary>
    ''' class for Common conversion
    '''</summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Return result
        End Function
    End Class
End Namespace
