Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V32toV66.Common
    Public Class CCommon
        ''' <summary>
        ''' Convert to EditFlag V66
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag</param>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As V66.CEnumDefine.EEditFlag
            ' Each V32 flag maps to the V66 member of the same name. A value outside these cases
            ' reaches Case Else and the function returns the enum's default value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Edit
                    Return V66.CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.Non
                    Return V66.CEnumDefine.EEditFlag.Non
                Case CEnumDefine.EEditFlag.Add
                    Return V66.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Pending
                    Return V66.CEnumDefine.EEditFlag.Pending
                Case CEnumDefine.EEditFlag.Del
                    Return V66.CEnumDefine.EEditFlag.Del
                Case CEnumDefine.EEditFlag.ApplyCurrent
                    Return V66.CEnumDefine.EEditFlag.ApplyCurrent
                Case CEnumDefine.EEditFlag.ApplyEdit
                    Return V66.CEnumDefine.EEditFlag.ApplyEdit
                Case Else
            End Select
        End Function
        ''' <summary>
        ''' Empty text, and Nothing because VB compares it equal to "", gives False. Any other text
        ''' goes to CBool, so it must be something CBool accepts or an InvalidCastException is
        ''' thrown.
        ''' </summary>
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
