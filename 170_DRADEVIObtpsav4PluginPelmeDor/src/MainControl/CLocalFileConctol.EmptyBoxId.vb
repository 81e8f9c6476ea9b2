' Computes an unused box ID as one more than the largest numeric BoxID in the list, returned as a
' string.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box

Namespace MainControl

    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' 空のBoxId(X番)の取得
        ''' </summary>
        Private Shared Function getEmptyBoxId(ByVal list As CUserBoxList) As String
            '空の取得したい空きBoxIdを取得
            '最大BoxIdを探し、Maxから1を加算したBoxIdが空いているBoxId
            Dim maxId As Integer = 0
            Dim i As Integer

            ' An empty list leaves maxId at 0, which gives "1".
            For i = 0 To list.Count - 1
                If (Convert.ToInt32(list(i).BoxID) > maxId) Then
                    maxId = Convert.ToInt32(list(i).BoxID)
                End If
            Next

            ' IDs 3, 7 and 5 give "8"; gaps such as 4 are not reused.
            Return (maxId + 1).ToString

        End Function

    End Class

End Namespace
