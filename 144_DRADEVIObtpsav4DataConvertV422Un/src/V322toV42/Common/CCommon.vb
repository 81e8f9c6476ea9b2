Imports TSEnum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DOEnum = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Namespace V322toV42.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each older edit flag to the newer flag of the same name. A value not listed here
        ''' leaves objResult at the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As TSEnum.EEditFlag) As DOEnum.EEditFlag
            Dim objResult As DOEnum.EEditFlag
            Select Case objEditFlag
                Case TSEnum.EEditFlag.ADD
                    objResult = DOEnum.EEditFlag.ADD
                Case TSEnum.EEditFlag.NoAction
                    objResult = DOEnum.EEditFlag.NoAction
                Case TSEnum.EEditFlag.Delete
                    objResult = DOEnum.EEditFlag.Delete
                Case TSEnum.EEditFlag.Update
                    objResult = DOEnum.EEditFlag.Update
                Case TSEnum.EEditFlag.Overwrite
                    objResult = DOEnum.EEditFlag.Overwrite
                Case TSEnum.EEditFlag.Skip
                    objResult = DOEnum.EEditFlag.Skip
                Case TSEnum.EEditFlag.ErrorData
                    objResult = DOEnum.EEditFlag.ErrorData
            End Select
            Return objResult
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False. Any other text goes to CBool, so "True" and "1"
        ''' give True, "0" gives False, and text such as "abc" throws InvalidCastException.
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
