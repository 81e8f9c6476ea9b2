''' <summary>
''' Reads a device's address book for the maintenance wizard into TargetDevice.DeviceDataB02: the
''' one-touch configuration (support, capacity) and, where the device keeps one-touch entries, the
''' registered entries. The device is not locked.
''' </summary>
Public Class CGetAddress
    Inherits CEntryAccess

    Public Sub New(ByVal logFolder As String, ByVal typeOfOperation As CDevice.VLANCase)
        MyBase.New(logFolder)
        Me.TypeOfOperation = typeOfOperation
        TargetDevice = New CDevice
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunOnNetwork("GetAddress", False, AddressOf ReadAddress)
    End Function

    Private Function ReadAddress() As Boolean
        Dim address As Device.CAddress = TargetDevice.DeviceDataB02.Address
        Dim reply As XmlDocument = Send("AppReqGetAbbrConfiguration", String.Format( _
            "<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", m_AuthKey))
        If reply Is Nothing Then Return False
        Dim configuration As XmlNode = reply.SelectSingleNode("//*[local-name()='Abbr'][*[local-name()='Support']]")
        If configuration IsNot Nothing Then FromXml(configuration, address.AbbrConfiguration)
        If Not "true".Equals(address.AbbrConfiguration.Support, StringComparison.OrdinalIgnoreCase) Then Return True
        Return ReadAbbrs(address.AbbrCollection)
    End Function

End Class
