' Builds a new box ID by taking the largest numeric BoxID in a user box list and adding one.
Imports System.Drawing.Imaging
Imports DRADEVIO.bt.psa.v4.DataConvertV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.PSLibraryV4
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Pop

Namespace MainControl
    Partial Public Class CLocalFileConctol
        Private Shared Function getEmptyBoxId(ByVal list As CUserBoxList) As String
            Dim maxNumber As Integer = 0
            For i As Integer = 0 To list.Count - 1
                ' Each BoxID goes through Convert.ToInt32, so a value that cannot convert throws;
                ' negative IDs never beat the starting zero.
                If Convert.ToInt32(list(i).BoxID) > maxNumber Then
                    maxNumber = Convert.ToInt32(list(i).BoxID)
                End If
            Next
            ' For IDs 3, 7 and 5 this returns "8"; an empty list returns "1".
            Return (maxNumber + 1).ToString
        End Function

    End Class
End Namespace
