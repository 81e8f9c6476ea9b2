Namespace V20toV30.Common
''' <summary>
''' V20 to V30 Common-Conversions
''' </summary>
''' <remarks>
''' <para>Created 2013/03/21</para>
''' </remarks>
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
    End Function

End Class
End Namespace
