' Groups nine address-book parts into one XML-serializable object: the abbreviation, group
' abbreviation and program key collections, one CAddressConfiguration for each of those three, and
' DefulatAddressSetting, CopyConfiguration and ProgramPageNameInf. Every part is created with New
' when the object is built, so a default CAddress has no part left Nothing. Copy and Equals both
' walk the nine parts in the same fixed order and hand each part to its own Copy or Equals, so
' their results depend on those member implementations.
Imports System.Xml.Serialization

<XmlTypeAttribute([Namespace]:="DataObjectV70.Device")> _
Public Class CAddress
    Private myAbbrCollection As New Address.CAbbrCollection
    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
    Private myProgramKeyCollection As New Address.CProgramKeyCollection
    ''' <summary>
    ''' The three configuration fields share one type but are separate instances, so editing
    ''' AbbrConfiguration never changes the group or program key configuration.
    ''' </summary>
    Private myAbbrConfiguration As New Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
    Private myProgramKeyConfiguration As New Address.CAddressConfiguration
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
    Private myCopyConfiguration As New Address.CCopyConfiguration
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf


    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            Return myAbbrCollection
        End Get

        Set(ByVal value As Address.CAbbrCollection)
            myAbbrCollection = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get

        Set(ByVal value As Address.CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get

        Set(ByVal value As Address.CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get

        Set(ByVal value As Address.CAddressConfiguration)
            myAbbrConfiguration = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get

        Set(ByVal value As Address.CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get

        Set(ByVal value As Address.CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get

        Set(ByVal value As Address.CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get

        Set(ByVal value As Address.CCopyConfiguration)
            myCopyConfiguration = value
        End Set

    End Property

    '+++++++++++++++++++++++++++++++++++++++++++
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get

        Set(ByVal value As Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = value
        End Set

    End Property
    '+++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CAddress
        ' New CAddress first creates nine default parts, and the lines below replace them with
        ' copies of this object's parts. Every property of this object must be non-Nothing, or the
        ' matching Copy call throws.
        Copy = New CAddress

        ' Each line copies one part through that part's own Copy, so how independent the result is
        ' depends on each part type's Copy.
        Copy.AbbrCollection = Me.AbbrCollection.Copy
        Copy.GroupAbbrCollection = Me.GroupAbbrCollection.Copy
        Copy.ProgramKeyCollection = Me.ProgramKeyCollection.Copy
        Copy.AbbrConfiguration = Me.AbbrConfiguration.Copy
        Copy.GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
        Copy.ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
        Copy.DefulatAddressSetting = Me.DefulatAddressSetting.Copy
        Copy.CopyConfiguration = Me.CopyConfiguration.Copy
        Copy.ProgramPageNameInf = Me.ProgramPageNameInf.Copy
    End Function

    ''' <summary>
    ''' This uses Overloads rather than Overrides, so only an argument typed CAddress gets this
    ''' comparison. objInfo must not be Nothing. The first part that differs ends the check with
    ''' False, and the parts after it are not compared.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            If Me.AbbrCollection.Equals(.AbbrCollection) = False Then Return False
            If Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
            If Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False
            If Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
            If Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
            If Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False
            If Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False
            If Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False
            If Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False
        End With
        Return True
    End Function
End Class
