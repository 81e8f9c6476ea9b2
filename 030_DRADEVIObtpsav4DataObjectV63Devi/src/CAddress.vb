''' <summary>
''' Groups one device's address-book data for XML serialization in the DataObjectV63.Device
''' namespace: three collections, three separate configurations of one shared type, a default
''' address setting, a copy configuration and the program page names. Every field starts as a new
''' instance, so a newly constructed object has no Nothing members. Copy and Equals both walk the
''' same nine members in the same order, so adding a member means adding a field, a property, a Copy
''' line and an Equals line together.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device")> _
Public Class CAddress

    'show addressbook_abbr by index
    Private myAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection

    'show addressbook_group_abbr by index
    Private myGroupAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection

    'show addressbook_program_key by index 
    Private myProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection


    ''' <summary>
    ''' First of three separate CAddressConfiguration instances. Although they share a type, Copy
    ''' and Equals handle each one on its own, so values stored in one never count for another.
    ''' </summary>
    Private myAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration


    ''' <summary>
    ''' Second CAddressConfiguration instance, copied and compared independently of the other two.
    ''' </summary>
    Private myGroupAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration


    ''' <summary>
    ''' Third CAddressConfiguration instance; like the other two it starts as a new,
    ''' default-constructed object.
    ''' </summary>
    Private myProgramKeyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration


    ''' <summary>
    ''' Created here so that Copy and Equals, which call into it without a null check, work on a
    ''' newly constructed CAddress.
    ''' </summary>
    Private myDefulatAddressSetting As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CDefulatAddressSetting


    Private myCopyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CCopyConfiguration

    ''' <summary>
    ''' Names of program key selectable when copy
    ''' (ComponentName:CopyProgramKeyNames)
    ''' </summary>
    Private myProgramPageNameInf As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CProgramPageNameInf()

    ''' <summary>
    ''' Names of program key selectable when copy
    ''' (ComponentName:CopyProgramKeyNames)
    ''' </summary>
    Public Property ProgramPageNameInf() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CProgramPageNameInf)
            ' Stores the given reference as is. Assigning Nothing to this or any other property
            ' here makes later Copy or Equals calls throw a NullReferenceException, because both
            ' call members directly.
            myProgramPageNameInf = value
        End Set
    End Property

    Public Property CopyConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CCopyConfiguration)
            myCopyConfiguration = value
        End Set
    End Property

    Public Property DefulatAddressSetting() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set
    End Property

    Public Property AbbrConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration)
            myAbbrConfiguration = value
        End Set
    End Property

    Public Property GroupAbbrConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set
    End Property

    Public Property ProgramKeyConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set
    End Property

    Public Property AbbrCollection() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection)
            myAbbrCollection = value
        End Set
    End Property

    Public Property GroupAbbrCollection() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set
    End Property

    Public Property ProgramKeyCollection() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set
    End Property

#Region "Copy Method"
    ''' <summary>
    ''' Returns a new CAddress whose every member is the result of that member's own Copy, so how
    ''' deep the duplicate goes depends on those Copy methods.
    ''' </summary>
    Public Function Copy() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAddress
        ' The constructor already fills each field with a default instance; the assignments below
        ' replace all of them.
        Dim objInfo As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.CAddress()
        With objInfo
            .AbbrCollection = AbbrCollection.Copy()
            .GroupAbbrCollection = GroupAbbrCollection.Copy()
            .ProgramKeyCollection = ProgramKeyCollection.Copy()
            .AbbrConfiguration = AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = DefulatAddressSetting.Copy()
            .CopyConfiguration = CopyConfiguration.Copy()
            .ProgramPageNameInf = ProgramPageNameInf.Copy()
        End With
        Return objInfo
    End Function
#End Region

#Region "EqualTo"
    ''' <summary>
    ''' Overloads adds a version taking CAddress rather than overriding Object.Equals, so callers
    ''' holding the value as Object get the inherited comparison instead. The argument must not be
    ''' Nothing, since the With block reads its members straight away.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            ' Each check returns False at the first differing member, so later members are not
            ' compared once one differs.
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
        ' Reached only when all nine member comparisons report equality.
        Return True
    End Function
#End Region

End Class
