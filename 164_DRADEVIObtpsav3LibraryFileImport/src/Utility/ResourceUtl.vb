' Appends a required mark and a colon to a label text.
Option Strict On
Option Explicit On

Namespace Utility
Friend Class ResourceUtl

    '-------------------------------------------------------------------
    ' DESCRIPTION: setNecessary
    '   テキストに必須マークと区切り文字を付加する。
    ' PARAMETER:
    '   IN/OUT  strText         テキスト
    '   IN      blnNecessary    必須
    ' RETURN VALUE:
    '   なし
    '-------------------------------------------------------------------
    Friend Shared Sub setNecessary(ByRef strText As String, _
                                    ByVal blnNecessary As Boolean)
        ' Empty or Nothing text is left unchanged.
        If strText = "" Then
            Exit Sub
        End If

        If blnNecessary = True Then
            ' When required, "Name:" becomes "Name*:" and "Name" becomes "Name*:"; when not
            ' required, "Name" becomes "Name:".
            If strText.LastIndexOf(CChar(":")) = strText.Length - 1 Then
                strText = strText.Insert(strText.Length - 1, "*")
            Else
                strText = strText & "*:"
            End If
        Else
            strText = strText & ":"
        End If

    End Sub

End Class
End Namespace
