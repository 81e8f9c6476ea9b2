' Provides a shared helper whose single method takes a V2.0 edit-flag enumeration value and
' returns a value of the V5.3 edit-flag enumeration type.
Namespace V20toV53.Common
Public Class CCommon

    ''' <summary>
    ''' 列挙変換
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Dim objRet As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Return objRet

    End Function

End Class
End Namespace
