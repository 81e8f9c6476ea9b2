' Shared helpers for the monochrome conversion classes. GetEditFlag hands an edit flag back
' unchanged. ConvertFunctionLimitForMonochrom maps a function-limit string to one of "All" or
' "Off". Callers assign the converted string back to the property they read it from.
Namespace AllToMonochrom.Common


    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed members is returned as the same member, so a listed flag passes
        ''' through unchanged. A value not listed falls out of the Select, and the function returns
        ''' the enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' ユーザー認証レベルをモノクロ対応して返す
        ''' </summary>
        ''' <param name="source">[IN] 変換元ユーザー認証レベル</param>
        ''' <param name="bBlackToAll">[IN] タンデム機の機能制限全てをカラーとして解釈するフラグ</param>
        ''' <returns>変換後のユーザー認証レベル</returns>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            ' A Nothing input gives an empty string rather than "Off".
            If source Is Nothing Then
                Return ""
            End If

            ' The comparisons are exact and case-sensitive. For example, "blackonly" matches no
            ' case and becomes "Off".
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    ' With the flag False, "BlackOnly" drops out of the Select to the final
                    ' Return. For example, ("BlackOnly", False) gives "Off", and ("BlackOnly",
                    ' True) gives "All".
                    If bBlackToAll = True Then
                        Return "All"
                    End If
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select

            ' Reached only by "BlackOnly" when bBlackToAll is False.
            Return "Off"
        End Function
    End Class
End Namespace
