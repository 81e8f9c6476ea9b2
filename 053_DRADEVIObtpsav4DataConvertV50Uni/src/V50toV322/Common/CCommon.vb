Imports DataObjectV50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports ConvertedObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common


Namespace V50toV322.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each value by name, not by number, so the two enums may use different underlying
    ''' values. A value not listed here reaches the end of the function and returns the target
    ''' enum's default (zero) value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50Common.CEnumDefine.EEditFlag) As ConvertedObjectV322.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Add
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Add
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Delete
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Delete
            Case DataObjectV50Common.CEnumDefine.EEditFlag.Modify
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.Modify
            Case DataObjectV50Common.CEnumDefine.EEditFlag.None
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.None
            Case DataObjectV50Common.CEnumDefine.EEditFlag.HideToIpad
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.HideToIpad
            Case DataObjectV50Common.CEnumDefine.EEditFlag.ShowToIpad
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.ShowToIpad
            Case DataObjectV50Common.CEnumDefine.EEditFlag.NumberToIpad
                Return ConvertedObjectV322.CEnumDefine.EEditFlag.NumberToIpad
        End Select
    End Function
End Class
End Namespace
