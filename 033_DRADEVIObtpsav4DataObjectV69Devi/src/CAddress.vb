' Holds a device's address settings as nine members: three entry collections (Abbr, GroupAbbr,
' ProgramKey), a configuration object for each of them, a default-address setting, a copy
' configuration and program page name info. Each member sits behind a public read-write property,
' so XmlSerializer can write and read it under the DataObjectV69.Device namespace. The constructor
' fills every field with a new default object, so members absent from deserialized XML keep a
' default instead of Nothing. Copy builds a new CAddress and replaces each member with that
' member's own Copy result. Equals compares the members pairwise in the same order and stops at
' the first mismatch, so a new member must be added to the fields, constructor, Copy and Equals
' together.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' Address setting class
''' </summary>
<XmlType(Namespace:="DataObjectV69.Device")> _
Public Class CAddress

#Region "Member"
    '###############################################################################
    '### Abbr collection info member Start
    '###############################################################################
    ' Abbr collection info
    Private myAbbrCollection As Address.CAbbrCollection
    '###############################################################################
    '### Abbr collection info member End
    '###############################################################################

    '###############################################################################
    '### GroupAbbr collection info member Start
    '###############################################################################
    ' GroupAbbr collection info
    Private myGroupAbbrCollection As Address.CGroupAbbrCollection
    '###############################################################################
    '### GroupAbbr collection info member End
    '###############################################################################

    '###############################################################################
    '### ProgramKey collection info member Start
    '###############################################################################
    ' ProgramKey collection info
    Private myProgramKeyCollection As Address.CProgramKeyCollection
    '###############################################################################
    '### ProgramKey collection info member End
    '###############################################################################

    '###############################################################################
    '### Abbr configuration info member Start
    '###############################################################################
    ' Abbr configuration info
    Private myAbbrConfiguration As Address.CAddressConfiguration
    '###############################################################################
    '### Abbr configuration info member End
    '###############################################################################

    '###############################################################################
    '### GroupAbbr configuration info member Start
    '###############################################################################
    ' GroupAbbr configuration info
    Private myGroupAbbrConfiguration As Address.CAddressConfiguration
    '###############################################################################
    '### GroupAbbr configuration info member End
    '###############################################################################

    '###############################################################################
    '### ProgramKey configuration info member Start
    '###############################################################################
    ' ProgramKey configuration info
    Private myProgramKeyConfiguration As Address.CAddressConfiguration
    '###############################################################################
    '### ProgramKey configuration info member End
    '###############################################################################

    '###################################################################################
    '### Default Address info setting member Start
    '###################################################################################
    ' Default address setting info
    Private myDefulatAddressSetting As Address.CDefulatAddressSetting
    '###################################################################################
    '### Default address setting info member End
    '###################################################################################

    '###################################################################################
    '### Copy configuration info member Start
    '###################################################################################
    ' copy configuration
    Private myCopyConfiguration As Address.CCopyConfiguration
    '###################################################################################
    '### Copy configuration info member End
    '###################################################################################

    '###################################################################################
    '### Program name info setting member Start
    '###################################################################################
    ' Program name info setting
    Private myProgramPageNameInf As Address.Parameter.CProgramPageNameInf
    '###################################################################################
    '### Program name info setting member End
    '###################################################################################

#End Region

#Region "Properties"
    '###############################################################################
    '### Abbr collection info property Start
    '###############################################################################
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            ' Returns the held reference itself, so changes a caller makes through it change this
            ' CAddress; use Copy when a separate instance is wanted.
            Return Me.myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            ' Stores the reference without a check; a Nothing kept here makes Copy and Equals
            ' throw NullReferenceException when they reach this member.
            Me.myAbbrCollection = Value
        End Set
    End Property
    '###############################################################################
    '### Abbr collection info property End
    '###############################################################################

    '###############################################################################
    '### GroupAbbr collection info property Start
    '###############################################################################
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            ' Copy and Equals read this member through the property rather than the field, so any
            ' logic added to this getter also affects copying and comparison.
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            ' XmlSerializer assigns through this setter after the constructor has run, replacing
            ' the default collection created there.
            Me.myGroupAbbrCollection = Value
        End Set
    End Property
    '###############################################################################
    '### GroupAbbr collection info property End
    '###############################################################################

    '###############################################################################
    '### ProgramKey collection info property Start
    '###############################################################################
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            ' Assigning the same object to two CAddress instances makes them share it; give one of
            ' them a Copy to keep them apart.
            Me.myProgramKeyCollection = Value
        End Set
    End Property
    '###############################################################################
    '### ProgramKey collection info property End
    '###############################################################################

    '###############################################################################
    '### Abbr configuration info property Start
    '###############################################################################
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            ' Same type as GroupAbbrConfiguration and ProgramKeyConfiguration, but the constructor
            ' and Copy give each its own instance; pointing two of these properties at one object
            ' would make them share state.
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            ' A Nothing stored here makes Equals throw at the AbbrConfiguration step, which runs
            ' only after the three collection checks have matched.
            Me.myAbbrConfiguration = Value
        End Set
    End Property
    '###############################################################################
    '### Abbr configuration info property End
    '###############################################################################

    '###############################################################################
    '### GroupAbbr configuration info property Start
    '###############################################################################
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            ' Accepts any CAddressConfiguration, including the object held by another
            ' configuration property, with no check.
            Me.myGroupAbbrConfiguration = Value
        End Set
    End Property
    '###############################################################################
    '### GroupAbbr configuration info property End
    '###############################################################################

    '###############################################################################
    '### ProgramKey configuration info property Start
    '###############################################################################
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            ' Last of the three configuration members in constructor, Copy and Equals order.
            Me.myProgramKeyConfiguration = Value
        End Set
    End Property
    '###############################################################################
    '### ProgramKey configuration info property End
    '###############################################################################

    '###########################################################################
    '### Default Address info setting property Start
    '###########################################################################
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            ' The property name, spelling included, is the XML element name XmlSerializer uses,
            ' because no element attribute overrides it, so renaming it changes the serialized
            ' format.
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = Value
        End Set
    End Property
    '###########################################################################
    '### Default Address info setting property End
    '###########################################################################

    '###########################################################################
    '### Copy configuration info property Start
    '###########################################################################
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            ' Eighth member in Copy and Equals order; it is compared only after all seven members
            ' before it have matched.
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            Me.myCopyConfiguration = Value
        End Set
    End Property
    '###########################################################################
    '### Copy configuration info property End
    '###########################################################################

    '###########################################################################
    '### Program name info property Start
    '###########################################################################
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return Me.myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            ' Last member in constructor, Copy and Equals order; its type lives in the
            ' Address.Parameter namespace, unlike the other members.
            Me.myProgramPageNameInf = Value
        End Set
    End Property
    '###########################################################################
    '### Program name info property End
    '###########################################################################

#End Region

#Region "New"
    '''<summary>
    ''' Constructor
    '''</summary>
    Public Sub New()
        ' AbbrCollection
        Me.myAbbrCollection = New Address.CAbbrCollection
        ' GroupAbbrCollection
        Me.myGroupAbbrCollection = New Address.CGroupAbbrCollection
        ' ProgramKeyCollection
        Me.myProgramKeyCollection = New Address.CProgramKeyCollection


        ' AbbrConfiguration
        Me.myAbbrConfiguration = New Address.CAddressConfiguration
        ' GroupAbbrConfiguration
        Me.myGroupAbbrConfiguration = New Address.CAddressConfiguration
        ' ProgramKeyConfiguration
        Me.myProgramKeyConfiguration = New Address.CAddressConfiguration
        ' DefulatAddressSetting
        Me.myDefulatAddressSetting = New Address.CDefulatAddressSetting


        ' AddressCopyConfiguration
        Me.myCopyConfiguration = New Address.CCopyConfiguration
        'Address.Parameter.CProgramPageNameInf 
        Me.myProgramPageNameInf = New Address.Parameter.CProgramPageNameInf

    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Returns a new CAddress whose members are each produced by calling Copy on the corresponding
    ''' member of this instance. Whether the result shares any nested data with this instance
    ''' depends on those member Copy methods.
    ''' </summary>
    Public Function Copy() As CAddress
        ' New CAddress already creates a default for every member; each of those defaults is
        ' overwritten below and discarded.
        Dim cpy As CAddress = New CAddress
        ' Assignments go through the property setters, so any logic in them also runs for the
        ' copy.
        With cpy
            ' AbbrCollection
            .AbbrCollection = Me.AbbrCollection.Copy()
            ' GroupAbbrCollection
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            ' ProgramKeyCollection
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()

            ' AbbrConfiguration
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            ' GroupAbbrConfiguration
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            ' ProgramKeyConfiguration
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            ' DefulatAddressSetting
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()

            ' AddressCopyConfiguration
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            ' The nine assignments are independent of one another, so their order does not change
            ' the result.
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()


        End With

        ' Every property of the result has been replaced, so none of the defaults from New remain.
        Return cpy
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Declared Overloads rather than Overrides, so this runs only when the argument is statically
    ''' typed as CAddress; a call through an Object-typed argument uses the inherited Object.Equals
    ''' instead.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' A Nothing objInfo throws NullReferenceException at the first member access instead of
        ' returning False.
        With objInfo

            ' AbbrCollection
            If Me.AbbrCollection.Equals(.AbbrCollection) = False Then
                ' Each check uses the member's own Equals on this instance's side, so that member
                ' type decides what counts as equal.
                Return False
            End If
            ' GroupAbbrCollection
            If Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then
                Return False
            End If
            ' ProgramKeyCollection
            If Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then
                ' Returning at the first mismatch means later members' Equals are not called once
                ' any earlier member differs.
                Return False
            End If


            ' AbbrConfiguration
            If Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then
                Return False
            End If
            ' GroupAbbrConfiguration
            If Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then
                Return False
            End If
            ' ProgramKeyConfiguration
            If Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then
                Return False
            End If
            ' DefulatAddressSetting
            If Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then
                ' A Nothing stored in either instance's DefulatAddressSetting throws here,
                ' provided the seven earlier checks matched.
                Return False
            End If

            ' AddressCopyConfiguration
            If Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then
                Return False
            End If

            ' The only check without a label comment; it compares the program page name info last.
            If Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then
                Return False
            End If

        End With
        ' Reached only when all nine member comparisons matched.
        Return True
    End Function
#End Region

End Class
