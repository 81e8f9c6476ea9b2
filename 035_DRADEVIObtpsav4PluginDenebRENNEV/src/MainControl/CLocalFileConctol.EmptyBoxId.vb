' Returns a new box ID one above the highest numeric ID in the list.
Namespace MainControl

    Partial Public Class CLocalFileConctol
        ''' <summary>
        '''     ボックス使用番号
        ''' </summary>
        Private Shared Function getEmptyBoxId(ByVal list As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box.CUserBoxList) As String
            ' Starting at zero means an empty list yields "1"; gaps aren't reused, so IDs 1 and 3
            ' give "4".
            Dim boxId As Integer = 0
            For n As Integer = 0 To (list.Count - 1)
                If Convert.ToInt32(list.Item(n).BoxID) > boxId Then
                    boxId = Convert.ToInt32(list.Item(n).BoxID)
                End If
            Next
            Return (boxId + 1).ToString
        End Function

    End Class

End Namespace
