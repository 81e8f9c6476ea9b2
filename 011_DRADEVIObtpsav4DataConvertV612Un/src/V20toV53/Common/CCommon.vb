' GetEditFlag is declared to map a v2.0 edit flag to a v5.3 one, but it never reads its argument
' and returns the local's default enum value.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV53.Common
''' <summary>
''' Common用クラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Return editFlag
    End Function

End Class

End Namespace
