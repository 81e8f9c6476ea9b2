' Holds shared helpers for the V322-to-V42 conversion. One maps V322 edit flags onto the matching
' V42 flags; the other turns a setting string into a Boolean.
Imports TSEnum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DOEnum = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Namespace V322toV42.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V322 flags maps to the V42 flag of the same name. Any other
        ''' value falls through and returns the V42 enum's zero value, which is the default of
        ''' objResult.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As TSEnum.EEditFlag) As DOEnum.EEditFlag
            Dim objResult As DOEnum.EEditFlag
            Select Case objEditFlag
                Case TSEnum.EEditFlag.Modified
                    objResult = DOEnum.EEditFlag.Modified
                Case TSEnum.EEditFlag.Appended
                    objResult = DOEnum.EEditFlag.Appended
                Case TSEnum.EEditFlag.Deleted
                    objResult = DOEnum.EEditFlag.Deleted
                Case TSEnum.EEditFlag.Registered
                    objResult = DOEnum.EEditFlag.Registered
                Case TSEnum.EEditFlag.NotRegistered
                    objResult = DOEnum.EEditFlag.NotRegistered
                Case TSEnum.EEditFlag.OnError
                    objResult = DOEnum.EEditFlag.OnError
                Case TSEnum.EEditFlag.OnErrorDuplicate
                    objResult = DOEnum.EEditFlag.OnErrorDuplicate
            End Select
            Return objResult
        End Function

        ''' <summary>
        ''' Nothing and an empty string both give False, because VB string equality treats Nothing
        ''' as empty. Other text goes to CBool: "True" or "1" gives True, "0" gives False, and text
        ''' that is neither Boolean nor numeric throws InvalidCastException.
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
