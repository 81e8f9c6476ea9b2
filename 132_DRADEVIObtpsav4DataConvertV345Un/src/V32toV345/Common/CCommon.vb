Namespace V32toV345.Common
Public Class CCommon


    ''' <summary>
    ''' Maps each version 3.2 flag to the version 3.4.5 flag of the same name. Any value not listed
    ''' returns the zero value of the version 3.4.5 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.EditedWithSC
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.EditedWithSC
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DeletedWithSC
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeletedWithSC
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NoEntry
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NoEntry
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edited
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edited
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NeedToCheck
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NeedToCheck
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.CheckFinished
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.CheckFinished
        End Select

        Return retEditFlag
    End Function

    ''' <summary>
    ''' An empty or Nothing string gives False. Other text must convert to Boolean: "True", "False"
    ''' or a number, where any nonzero number is True. Any other text throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If (strParam = "") Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function

End Class
End Namespace
