' Turns a flag string into a Boolean, giving False for an empty or Nothing string.
Namespace V322toV55.Common
    Partial Public Class CCommon
        ''' <summary>trueならtrue</summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, comparing Nothing with "" gives True, so a Nothing string also
            ' returns False. Strings that CType cannot turn into a Boolean raise
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
