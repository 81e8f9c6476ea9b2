Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address

''' <summary>
''' Writes the address book maintenance to one locked device: each one-touch entry of
''' TargetDevice.DeviceData (made by the wizard for this device) is set or deleted as its edit flag
''' asks. A device that another job has locked is not written.
''' </summary>
Public Class CWriteMaintenanceAbbr
    Inherits CEntryAccess

    Public Sub New(ByVal logFolder As String, ByVal typeOfOperation As CDevice.VLANCase)
        MyBase.New(logFolder)
        Me.TypeOfOperation = typeOfOperation
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunOnNetwork("WriteMaintenanceAbbr", True, AddressOf WriteAbbrs)
    End Function

    Private Function WriteAbbrs() As Boolean
        For Each abbr As CAbbr In TargetDevice.DeviceData.Address.AbbrCollection
            If Not WriteEntry(abbr.EditFlag, "Abbr", "Abbr", "Abbr", "AbbrNo", abbr.AbbrNo, abbr) Then Return False
        Next
        Return True
    End Function

End Class
