' Adds the label colon to a caption text and marks required captions with an asterisk.
#Region "Imports"

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Utility

#End Region

Namespace Utility

Friend Class ResourceUtl

  Friend Shared Sub setNecessary(ByRef strText As String, _
                                 ByVal blnNecessary As Boolean)

    If strText = "" Then Exit Sub

    If blnNecessary Then
      ' For a required caption, "Name:" and "Name" both become "Name*:". For an optional one,
      ' "Name" becomes "Name:".
      If strText.LastIndexOf(":"c) = strText.Length - 1 Then
        '文字列の終端が:(コロン)の場合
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
