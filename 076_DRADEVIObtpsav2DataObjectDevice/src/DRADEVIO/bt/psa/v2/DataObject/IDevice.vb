Namespace Global.DRADEVIO.bt.psa.v2.DataObject
    ''' <summary>
    ''' A device's data of any version: its identity, and the counts of its address entries.
    ''' </summary>
    Public Interface IDevice
        Inherits ICloneable

        Property ModelName() As String
        Property HostAddress() As String
        Property MacAddress() As String
        Property SysObjectId() As String
        Property SysName() As String
        Property FWVersion() As String

        Function Key() As String
        Function GetAbbrCount() As Integer
        Function GetGroupAbbrCount() As Integer
        Function GetProgramKeyCount() As Integer
    End Interface
End Namespace
