' Groups nine address data objects: three collections, three configuration objects of one shared
' type, a default setting, a copy configuration and program page name information. Each part is
' created with New when the object is built and is exposed through a read/write property, which is
' the shape XmlSerializer needs to write and read it. Copy builds a fresh instance and replaces
' every part with that part's own Copy result. Equals walks the same nine parts in the same order.
' A part added here must therefore be added to the fields, Copy and Equals together.
Imports System.Xml.Serialization


''' <summary>
''' XmlType sets the XML namespace the serializer uses for this type; changing it means XML written
''' with the old namespace no longer maps to this class.
''' </summary>
<XmlType(Namespace:="DataObjectV612.Device")> _
Public Class CAddress

    '------------------------------------------------------------------------------------
    'private
    '------------------------------------------------------------------------------------
    Private myAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
    Private myGroupAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection
    Private myProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection
    ''' <summary>
    ''' The Abbr, GroupAbbr and ProgramKey configurations share the CAddressConfiguration type but
    ''' start as three separate instances, so changing one does not touch the others unless a caller
    ''' assigns the same object to two properties.
    ''' </summary>
    Private myAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration
    Private myProgramKeyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration
    Private myDefulatAddressSetting As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CDefulatAddressSetting
    Private myCopyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CCopyConfiguration
    Private myProgramPageNameInf As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CProgramPageNameInf

    '------------------------------------------------------------------------------------
    'public
    '------------------------------------------------------------------------------------
    ' (get/set)
    Public Property AbbrCollection() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
        Get
            ' Returns the stored reference itself, so a caller that modifies the returned object
            ' changes this instance's data directly; use Copy to get a separate instance.
            Return (myAbbrCollection)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection)
            ' The setter accepts any value, including Nothing; Copy and Equals call methods on
            ' every part, so a part left as Nothing makes them throw NullReferenceException.
            myAbbrCollection = Value
        End Set
    End Property
    Public Property GroupAbbrCollection() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection
        Get
            Return (myGroupAbbrCollection)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property
    Public Property ProgramKeyCollection() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection
        Get
            Return (myProgramKeyCollection)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property
    Public Property AbbrConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration
        Get
            Return (myAbbrConfiguration)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property
    Public Property GroupAbbrConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration
        Get
            Return (myGroupAbbrConfiguration)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property
    Public Property ProgramKeyConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration
        Get
            Return (myProgramKeyConfiguration)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property
    Public Property DefulatAddressSetting() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CDefulatAddressSetting
        Get
            Return (myDefulatAddressSetting)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property
    Public Property CopyConfiguration() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CCopyConfiguration
        Get
            Return (myCopyConfiguration)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property
    Public Property ProgramPageNameInf() As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CProgramPageNameInf
        Get
            Return (myProgramPageNameInf)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialize the instance
    ''' </summary>
    Public Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' Fills each of the nine parts of a new CAddress with the Copy of the matching part here; how
    ''' deep the clone goes is decided by those part types' Copy methods.
    ''' </summary>
    Public Function Copy() As CAddress
        ' The default parts created by the constructor are replaced straight away below.
        Dim copydata As New CAddress
        With copydata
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
        Return copydata
    End Function
    ''' <summary>
    ''' Overloads, not Overrides: this version runs only when the argument is statically typed
    ''' CAddress; a call through an Object reference still uses Object.Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' objInfo must not be Nothing, because its parts are read without a check.
        With objInfo

            ' Parts are compared in field order, and the first mismatch returns False without
            ' evaluating the later parts.
            If (Me.AbbrCollection.Equals(.AbbrCollection) = False) Then
                Return False
            End If
            If (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False) Then
                Return False
            End If
            If (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False) Then
                Return False
            End If
            If (Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False) Then
                Return False
            End If
            If (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False) Then
                Return False
            End If
            If (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False) Then
                Return False
            End If
            If (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False) Then
                Return False
            End If
            If (Me.CopyConfiguration.Equals(.CopyConfiguration) = False) Then
                Return False
            End If
            If (Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False) Then
                Return False
            End If
        End With
        ' Reached only when all nine part comparisons succeeded.
        Return True
    End Function

End Class
