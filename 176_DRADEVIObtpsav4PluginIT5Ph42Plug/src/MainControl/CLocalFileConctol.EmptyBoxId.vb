' Picks an unused box ID for a user box list by taking the largest numeric BoxID and returning one
' past it as a string.
Imports DradeVio.bt.psa.v4.DeviceImportLib
Imports DradeVio.psa.plugin.IT5Plugin
Imports DradeVio.bt.psa.v4.DataObjectV613.Device.Box
Imports DradeVio.bt.psa.v4.DataObjectV613.Device
Imports DradeVio.bt.psa.v4.DataObjectV613.User.Address.Contacts
Imports DradeVio.bt.psa.v4.DataObjectV30.User.Address.Contacts
Imports DradeVio.psa.plugin.IT5Ph42Plugin
Imports DradeVio.bt.psa.v4.DataObjectV613.User.FileOperation
Imports DradeVio.bt.psa.v4.DataObjectV613.Base
Imports DradeVio.bt.psa.v4.DataObjectV613.Device.DeviceSetting

Namespace MainControl
Partial Public Class CLocalFileConctol


#Region "Get Empty Box By Temp Box list"
    Private Shared Function getEmptyBoxId(ByVal list As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box.CUserBoxList) As String
        Dim maxBoxNo As Integer = 0
        For i As Integer = 0 To list.Count - 1
            ' Any BoxID that cannot convert to Int32 raises an exception; IDs at or below zero
            ' never raise the maximum.
            If Convert.ToInt32(list(i).BoxID) > maxBoxNo Then
                maxBoxNo = Convert.ToInt32(list(i).BoxID)
            End If
        Next
        ' For example, IDs 1, 3 and 7 give "8", and an empty list gives "1"; gaps below the
        ' maximum are never reused.
        Return (maxBoxNo + 1).ToString()
    End Function
#End Region

End Class
End Namespace
