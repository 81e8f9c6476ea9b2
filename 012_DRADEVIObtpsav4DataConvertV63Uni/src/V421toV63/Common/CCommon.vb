Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V421toV63.Common
''' <summary>
''' 共通変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Members are matched by name, not by numeric value, so the two enums may number them
    ''' differently. A value with no case leaves the Select without a Return, and the function then
    ''' yields the enum's default, numeric zero. A new V421 member needs its own case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Change
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Change
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnOff_On
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnOff_On
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnOff_Off
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnOff_Off
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Reset
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Reset
            Case Else
        End Select
    End Function
End Class

End Namespace
