Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V34toV53.Common

Public Class CCommon
    ''' <summary>
    ''' Maps each flag to the member of the same name. A value not listed here reaches End Function
    ''' and yields the enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Add
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
            Case CEnumDefine.EEditFlag.Changed
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Changed

            Case CEnumDefine.EEditFlag.Delete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            Case CEnumDefine.EEditFlag.Disable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Disable
            Case CEnumDefine.EEditFlag.Enable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Enable
            Case CEnumDefine.EEditFlag.NonChange
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NonChange
            Case CEnumDefine.EEditFlag.Reference
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Reference
        End Select
    End Function

    ''' <summary>
    ''' Turns the stored text flags into Booleans.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing also passes this test, because VB treats it as equal to "".
        If strParam = "" Then
            Return False
        End If
        ' "True" and "False" match in any case, and numeric text is True when nonzero, so "0"
        ' gives False. Text such as "yes" throws InvalidCastException.
        Return CBool(strParam)
    End Function

End Class
End Namespace
