' Shared helpers for the V32 to V345 converters. GetEditFlag maps each V32 edit-flag value to the
' V345 value of the same name. ChengeBoolean turns the string flags of the V32 data into Booleans,
' treating an empty string as False.
Namespace V32toV345.Common
Public Class CCommon


    Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        ' The mapping is by member name, not by numeric value, so it works even if the two enums
        ' number their members differently.
        Select Case objEditFlag
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                retEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

        ' A V32 value matched by none of the cases returns retEditFlag in its uninitialized state,
        ' which is the zero value of the V345 enum.
        Return retEditFlag
    End Function

    ''' <summary>
    ''' Nothing also takes the first branch, because VB string comparison treats Nothing as equal to
    ''' "". For example, "True" or "false" parse by name and "1" gives True as a number. Any other
    ''' non-empty text, such as "yes", throws InvalidCastException, which propagates to the
    ''' converter calling it.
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
