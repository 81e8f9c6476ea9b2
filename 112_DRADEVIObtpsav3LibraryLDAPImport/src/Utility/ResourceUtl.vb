' Formats a label text in place by adding a colon, with an asterisk before it when the field is
' required. For example, "Name" becomes "Name*:" when required and "Name:" otherwise, and an empty
' text is left unchanged.
Namespace Utility
    Friend Class ResourceUtl
        '*********************************************************************************
        '　機能：項目の必須セット
        '　引数：strText          (I/O) ラベルテキスト
        '       blnNecessary     (I)   必須(True:必須, False:任意)
        ' 戻り値：
        '　機能説明：渡された文字列を必須の項目にフォーマットする
        '*********************************************************************************
        Friend Shared Sub setNecessary(ByRef strText As String, _
                                        ByVal blnNecessary As Boolean)
            If strText <> "" Then
                If blnNecessary Then
                    ' A text that already ends in a colon gets the asterisk inserted before that
                    ' colon, so "Name:" becomes "Name*:" rather than "Name:*:".
                    If strText.LastIndexOf(":"c) = strText.Length - 1 Then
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
