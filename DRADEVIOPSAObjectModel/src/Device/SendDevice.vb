Namespace Device

    ''' <summary>
    ''' A destination device of an address book send: its market area and options decide how the
    ''' first-version entries are filled.
    ''' </summary>
    Public Class SendDevice
        ''' <summary>Market area the device is made for, e.g. "Japan"</summary>
        Public Property MarketArea As String = ""
        Public Property Options As New SendDeviceOptions
    End Class

    ''' <summary>Options fitted to a device.</summary>
    Public Class SendDeviceOptions
        ''' <summary>True when the device has a second fax line (FAX2)</summary>
        Public Property IsSupportFAX2 As Boolean
    End Class

    ''' <summary>The devices the address book is sent to; the first one sets the defaults.</summary>
    Public Class SendDeviceCollection
        Inherits Common.CDataCollection(Of SendDevice)
    End Class

End Namespace
