' Holds one device's address data as nine sub-objects: three entry collections, three address
' configurations, a default address setting, a copy configuration and program page name
' information. Each is exposed as a read/write property, so XmlSerializer writes and reads it
' under the DataObjectV53.Device XML namespace. Every field starts as a new default instance, so a
' freshly built CAddress has all nine members set. Copy builds a new CAddress and replaces each
' member with that member's own Copy result. Equals walks the same nine members in the same order
' and stops at the first one whose own Equals reports a difference.
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Address information
''' Structure for Saving
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CAddress
    'Address info
    Private myAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
    Private myGroupAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection
    Private myProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection
    ''' <summary>
    ''' The three configuration fields share the CAddressConfiguration type but are created as three
    ''' separate instances, one each for abbreviations, group abbreviations and program keys.
    ''' </summary>
    Private myAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration
    Private myProgramKeyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration
    Private myDefulatAddressSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CDefulatAddressSetting
    Private myCopyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CCopyConfiguration
    Private myProgramPageNameInf As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CProgramPageNameInf

    ''' <summary>Abbreviation Collection</summary>
    Public Property AbbrCollection() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection)
            ' The setter stores whatever it is given with no check. Copy and Equals below call
            ' methods on this member, so it must hold an object, not Nothing, when they run.
            myAbbrCollection = Value
        End Set
    End Property

    ''' <summary>Abbreviation Collection</summary>
    Public Property GroupAbbrCollection() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property

    ''' <summary>ProgramKey Collection</summary>
    Public Property ProgramKeyCollection() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property

    ''' <summary>Abbreviation Addresss Configuration</summary>
    Public Property AbbrConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>Group Addresss Configuration</summary>
    Public Property GroupAbbrConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>Program Key Addresss Configuration</summary>
    Public Property ProgramKeyConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property

    ''' <summary>Defulat address setting</summary>
    Public Property DefulatAddressSetting() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property

    ''' <summary>Copy configuration</summary>
    Public Property CopyConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Program Page Name Information
    ''' </summary>
    Public Property ProgramPageNameInf() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Function Copy() As CAddress
        ' The new object starts with its own default members, and each assignment below replaces
        ' one of them with a copy taken from this object.
        Dim myObj As New CAddress

        With myObj
            ' Each member is copied by its own type's Copy method, so how far the copy reaches
            ' into a member depends on that type.
            .AbbrCollection = Me.AbbrCollection.Copy
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy
            .AbbrConfiguration = Me.AbbrConfiguration.Copy
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
            .CopyConfiguration = Me.CopyConfiguration.Copy
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy
        End With

        ' Assigning to the function name sets the return value, which the function returns when it
        ' ends just below.
        Copy = myObj

    End Function

    ''' <summary>
    ''' Comparison
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' The With block reads properties of objInfo straight away, so the argument must not be
        ' Nothing. Because this is an Overloads version taking a CAddress, it runs only when the
        ' argument's declared type is CAddress; a call through an Object reference uses the
        ' inherited Object.Equals instead.
        With objInfo
            '### 20090901 ↓ Change start
            If Not (Me.AbbrCollection.Equals(.AbbrCollection)) Then
                Return False
            ElseIf Not (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection)) Then
                Return False
            ElseIf Not (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection)) Then
                Return False
            ElseIf Not (Me.AbbrConfiguration.Equals(.AbbrConfiguration)) Then
                Return False
            ElseIf Not (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration)) Then
                Return False
            ElseIf Not (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration)) Then
                Return False
            ElseIf Not (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting)) Then
                Return False
            ElseIf Not (Me.CopyConfiguration.Equals(.CopyConfiguration)) Then
                Return False
            ElseIf Not (Me.ProgramPageNameInf.Equals(.ProgramPageNameInf)) Then
                Return False
            End If
            '### 20090901 ↑ Change End
        End With
        ' Reached only when all nine member comparisons above succeeded.
        Return True
    End Function


End Class
