''' <summary>
''' Holds a device's address-book data as one XML-serializable unit in the DataObjectV515s.Device
''' namespace. The unit has abbreviation, group-abbreviation and program-key collections, a separate
''' CAddressConfiguration for each of those three, and the default-address, copy-configuration and
''' program-page-name settings. Every member starts as a fresh instance, and XmlSerializer writes
''' and restores the object through its read/write properties. Copy builds a new CAddress from each
''' member's own Copy, and Equals compares the same nine members pairwise. A member added here must
''' be added to both methods, or copies will drop it and comparisons will ignore it.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV515s.Device")> _
Public Class CAddress
    ''' <summary>
    ''' Each field is created with New, so a new or deserialized CAddress has no Nothing members
    ''' unless a caller assigns one. XmlSerializer replaces only the members whose elements appear
    ''' in the XML.
    ''' </summary>
    Private myAbbrCollection As New Address.CAbbrCollection
    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
    Private myProgramKeyCollection As New Address.CProgramKeyCollection
    ''' <summary>
    ''' These are three separate instances of the same type, one per collection, so copying or
    ''' comparing one configuration never reaches another.
    ''' </summary>
    Private myAbbrConfiguration As New Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
    Private myProgramKeyConfiguration As New Address.CAddressConfiguration
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
    Private myCopyConfiguration As New Address.CCopyConfiguration
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf

    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            Return Me.myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            ' The setter accepts any value. Copy and Equals call into every member, though, so no
            ' member may be left as Nothing.
            Me.myAbbrCollection = Value
        End Set
    End Property
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = Value
        End Set
    End Property
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = Value
        End Set
    End Property
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myAbbrConfiguration = Value
        End Set
    End Property
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = Value
        End Set
    End Property
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = Value
        End Set
    End Property
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = Value
        End Set
    End Property
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            Me.myCopyConfiguration = Value
        End Set
    End Property
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return Me.myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>
    ''' The copy is built from each member's own Copy result, so how deep it goes is decided by
    ''' those member types.
    ''' </summary>
    Public Function Copy() As CAddress
        Dim objInfo As New CAddress
        With objInfo
            .AbbrCollection = Me.AbbrCollection.Copy
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy
            .AbbrConfiguration = Me.AbbrConfiguration.Copy
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
            .CopyConfiguration = Me.CopyConfiguration.Copy

            ' ProgramPageNameInf comes from the Address.Parameter namespace but is copied the same
            ' way as the other members.
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares the nine members in the same order as Copy and returns False at the first member
    ''' whose own Equals reports a difference. objInfo must not be Nothing, because its members are
    ''' read without a check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then Return False
            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then Return False
            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then Return False

            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then Return False
            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then Return False
            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then Return False

            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then Return False
            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then Return False

            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then Return False

        End With
        ' Reached only when all nine members compared equal.
        Return True
    End Function
End Class
