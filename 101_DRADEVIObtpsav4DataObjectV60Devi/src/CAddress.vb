' Bundles a device's address data into one XML-serializable object of nine parts, each reached
' through a read/write property. Every part is created by a field initializer, so a new instance
' has none of them set to Nothing. Copy builds a fresh CAddress and replaces each part with that
' part's own Copy, and Equals asks each part's Equals in turn. Both methods therefore rely on each
' part type offering Copy and Equals, and on no part having been set to Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter

''' <summary>
''' This type sits outside the Box namespace and uses the XML namespace "DataObjectV60.Device";
''' changing that namespace changes the serialized form.
''' </summary>
<XmlType(Namespace := "DataObjectV60.Device")> _
Public Class CAddress
    Private myAbbrCollection As New Address.CAbbrCollection
    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
    Private myProgramKeyCollection As New Address.CProgramKeyCollection
    ''' <summary>
    ''' Three separate CAddressConfiguration instances, one each for the Abbr, group Abbr and
    ''' program key settings. They are not shared, so changing one leaves the others as they were.
    ''' </summary>
    Private myAbbrConfiguration As New Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
    Private myProgramKeyConfiguration As New Address.CAddressConfiguration
    ''' <summary>
    ''' The property name DefulatAddressSetting is also its XML element name, so renaming it changes
    ''' what XmlSerializer reads and writes.
    ''' </summary>
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting()
    Private myCopyConfiguration As New Address.CCopyConfiguration
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf()

    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property

    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property

    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property

    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property

    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property

    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            myProgramKeyConfiguration = Value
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

    ''' <summary>
    ''' Typed through the imported Address.Parameter namespace, while the field declaration spells
    ''' that namespace out; both name the same type.
    ''' </summary>
    Public Property ProgramPageNameInf() As CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>
    ''' Parameterless constructor, as XmlSerializer needs; every part comes from the field
    ''' initializers.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each part is replaced by its own Copy, so the result holds none of the original's part
    ''' objects. A part set to Nothing makes this throw NullReferenceException.
    ''' </summary>
    Public Function Copy() As CAddress
        Dim tmpCopy As CAddress = New CAddress()

        With tmpCopy
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With

        Return tmpCopy
    End Function

    ''' <summary>
    ''' Compares the nine parts in declaration order with each part's Equals and returns False at
    ''' the first mismatch. There is no Nothing check, unlike in the box list classes, so a Nothing
    ''' objInfo throws NullReferenceException on the first comparison.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo

            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then
                Return False
            End If

            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then
                Return False
            End If

            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then
                Return False
            End If

            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then
                Return False
            End If

            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then
                Return False
            End If

            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then
                Return False
            End If

            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then
                Return False
            End If

            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then
                Return False
            End If

            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
