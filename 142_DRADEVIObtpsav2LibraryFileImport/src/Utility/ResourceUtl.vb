' Turns a field label into its required or optional form by appending a colon, with an asterisk
' when required.
Namespace Utility
Friend Class ResourceUtl
    '*****************************************************************************
    'メソッド名　：setNecessary
    'コメント　　：必須かどうか
    '引数　　　　：string : strText, boolean : blnNecessary
    '*****************************************************************************
    Friend Shared Sub setNecessary(ByRef strText As String, ByVal blnNecessary As Boolean)

        If strText <> "" Then
            If blnNecessary Then
                ' Required "Name:" and "Name" both become "Name*:". Optional "Name:" becomes
                ' "Name::". Empty text is left unchanged.
                If strText.LastIndexOf(":"c) = (strText.Length - 1) Then
                    strText = strText.Insert(strText.Length - 1, "*")
                Else
                    strText = strText & "*:"
                End If
            Else
                strText = strText & ":"
            End If
        End If

    End Sub
End Class
End Namespace
