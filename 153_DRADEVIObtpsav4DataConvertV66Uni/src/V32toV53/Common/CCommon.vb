Option Strict On

Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV53.Common
Public Class CCommon
    ''' <summary>
    ''' Matches the V3.2 flag by its numeric value, so these literals must follow that enum's
    ''' numbering. Any other value falls out of the Select and returns the V5.3 enum's default
    ''' value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case 1 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eAdded
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eAdded
            Case 0 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eOriginal
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eOriginal
            Case 2 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eDeleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eDeleted
            Case 3 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eModified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eModified
            Case 4 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eParentAdded
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eParentAdded 'V53
            Case 5 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eParentDeleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eParentDeleted 'V53
            Case 6 'DataObjectV32.Device.Common.CEnumDefine.EEditFlag.eParentModified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eParentModified 'V53
        End Select
    End Function

    ''' <summary>
    ''' Empty or Nothing gives False, because VB treats Nothing as equal to "". Other text goes to
    ''' CBool. "True", "False" or a number is accepted, and 0 is False. Anything else throws
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function
End Class
End Namespace
