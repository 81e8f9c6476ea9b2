Imports System
 
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V40toV53.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V40 flag to the V53 value of the same meaning. InitializeValue becomes InitValue.
    ''' Any other value falls through and returns the enum's default zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add
                Return CEnumDefine.EEditFlag.Add
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
                Return CEnumDefine.EEditFlag.Delete
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NoSetting
                Return CEnumDefine.EEditFlag.NoSetting
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.SetValue
                Return CEnumDefine.EEditFlag.SetValue
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.InitializeValue
                Return CEnumDefine.EEditFlag.InitValue
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Temporary
                Return CEnumDefine.EEditFlag.Temporary
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.TempDelete
                Return CEnumDefine.EEditFlag.TempDelete
        End Select
    End Function

    ''' <summary>
    ''' Both Nothing and "" return False. Other text goes through CBool: "True"/"False" in any case,
    ''' or a number, where nonzero is True. Anything else throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class

End Namespace
