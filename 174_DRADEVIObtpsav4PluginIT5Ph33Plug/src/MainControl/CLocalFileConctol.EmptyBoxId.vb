' Picks a new box ID by taking one more than the highest numeric box ID in the user box list.
Imports DRADEVIO.bt.psa.v4.DataContainer.FileImport
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box

Namespace MainControl
Partial Public Class CLocalFileConctol

#Region "--ɋ̾æ--"
    ''' <summary>
    ''' BOX̖󂢂Ă邩`FbN
    ''' </summary>
    Private Shared Function getEmptyBoxId(ByVal list As CUserBoxList) As String
        ' Starting at zero means an empty list yields "1".
        Dim max As Integer = 0
        For i As Integer = 0 To list.Count - 1
            ' Gaps are not reused, so IDs 1, 3 and 4 give "5".
            If Convert.ToInt32(list(i).BoxID) > max Then
                max = Convert.ToInt32(list(i).BoxID)
            End If
        Next
        Return (max + 1).ToString
    End Function
#End Region

End Class
End Namespace
