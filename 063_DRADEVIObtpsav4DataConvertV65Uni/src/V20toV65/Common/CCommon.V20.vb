Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V20toV65.Common
    ''' <summary>
    ''' Shared conversion helpers for V20 data; the class keeps no state.
    ''' </summary>
    Public Class CCommon

#Region " Public Method "
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag

        End Function
#End Region
    End Class
End Namespace
