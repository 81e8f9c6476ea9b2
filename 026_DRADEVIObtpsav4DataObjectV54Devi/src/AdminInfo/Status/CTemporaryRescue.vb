' Holds a set of string status values, one per device component or interface, as a plain data
' object that XmlSerializer can read and write. Callers fill it through the properties, duplicate
' it with Copy, and detect changes by comparing two instances with the Equals overload. Every
' field starts as an empty string. Copy and Equals both walk all eighteen properties in the same
' order, so adding a field means updating the field list, its property, Copy and Equals together.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status
''' <summary>
''' XmlSerializer places this type's elements in the given namespace. It builds instances through
''' the implicit parameterless constructor and serializes only the public read/write properties
''' below, so renaming a property changes the XML element name.
''' </summary>
<XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Status")> _
Public Class CTemporaryRescue
#Region "Member variables"
    ''' <summary>
    ''' Starting every field as an empty string keeps values non-Nothing for new objects and for XML
    ''' input that omits an element. Equals depends on this because it calls Equals on this
    ''' instance's values.
    ''' </summary>
    Private myTray1 As String = ""
    Private myTray2 As String = ""
    Private myTray3 As String = ""
    Private myTray4 As String = ""
    Private myLct As String = ""
    Private myIrEdh As String = ""
    Private myManualTray As String = ""
    Private myYMCUnit As String = ""
    Private myAdf As String = ""
    Private myHdd As String = ""
    Private myPaperInputTray As String = ""
    Private myPunch As String = ""
    Private myPZFolder As String = ""
    Private myFolder As String = ""
    Private myFax As String = ""
    Private myNetwork As String = ""
    Private myParallel As String = ""
    Private myUsb As String = ""
#End Region

#Region "Properties"
    ''' <summary>
    ''' The accessors store and return the value as given, with no checks. Assigning Nothing is
    ''' accepted, and a later Equals on this instance then throws a NullReferenceException for that
    ''' property.
    ''' </summary>
    Public Property Tray1() As String
        Get
            Return myTray1
        End Get
        Set(ByVal Value As String)
            myTray1 = Value
        End Set
    End Property
    Public Property Tray2() As String
        Get
            Return myTray2
        End Get
        Set(ByVal Value As String)
            myTray2 = Value
        End Set
    End Property
    Public Property Tray3() As String
        Get
            Return myTray3
        End Get
        Set(ByVal Value As String)
            myTray3 = Value
        End Set
    End Property
    Public Property Tray4() As String
        Get
            Return myTray4
        End Get
        Set(ByVal Value As String)
            myTray4 = Value
        End Set
    End Property
    Public Property Lct() As String
        Get
            Return myLct
        End Get
        Set(ByVal Value As String)
            myLct = Value
        End Set
    End Property
    Public Property IrEdh() As String
        Get
            Return myIrEdh
        End Get
        Set(ByVal Value As String)
            myIrEdh = Value
        End Set
    End Property
    Public Property ManualTray() As String
        Get
            Return myManualTray
        End Get
        Set(ByVal Value As String)
            myManualTray = Value
        End Set
    End Property
    Public Property YMCUnit() As String
        Get
            Return myYMCUnit
        End Get
        Set(ByVal Value As String)
            myYMCUnit = Value
        End Set
    End Property
    Public Property Adf() As String
        Get
            Return myAdf
        End Get
        Set(ByVal Value As String)
            myAdf = Value
        End Set
    End Property
    Public Property Hdd() As String
        Get
            Return myHdd
        End Get
        Set(ByVal Value As String)
            myHdd = Value
        End Set
    End Property
    Public Property PaperInputTray() As String
        Get
            Return myPaperInputTray
        End Get
        Set(ByVal Value As String)
            myPaperInputTray = Value
        End Set
    End Property
    Public Property Punch() As String
        Get
            Return myPunch
        End Get
        Set(ByVal Value As String)
            myPunch = Value
        End Set
    End Property
    Public Property PZFolder() As String
        Get
            Return myPZFolder
        End Get
        Set(ByVal Value As String)
            myPZFolder = Value
        End Set
    End Property
    Public Property Folder() As String
        Get
            Return myFolder
        End Get
        Set(ByVal Value As String)
            myFolder = Value
        End Set
    End Property
    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal Value As String)
            myFax = Value
        End Set
    End Property
    Public Property Network() As String
        Get
            Return myNetwork
        End Get
        Set(ByVal Value As String)
            myNetwork = Value
        End Set
    End Property
    Public Property Parallel() As String
        Get
            Return myParallel
        End Get
        Set(ByVal Value As String)
            myParallel = Value
        End Set
    End Property
    Public Property Usb() As String
        Get
            Return myUsb
        End Get
        Set(ByVal Value As String)
            myUsb = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds an independent instance by assigning each property into a new object. .NET strings
    ''' are immutable, so sharing the same string references is enough, and later changes to either
    ''' object do not affect the other.
    ''' </summary>
    Public Function Copy() As CTemporaryRescue
        Dim objClone As New CTemporaryRescue

        With objClone
            .Tray1 = Me.Tray1
            .Tray2 = Me.Tray2
            .Tray3 = Me.Tray3
            .Tray4 = Me.Tray4
            .Lct = Me.Lct
            .IrEdh = Me.IrEdh
            .ManualTray = Me.ManualTray
            .YMCUnit = Me.YMCUnit
            .Adf = Me.Adf
            .Hdd = Me.Hdd
            .PaperInputTray = Me.PaperInputTray
            .Punch = Me.Punch
            .PZFolder = Me.PZFolder
            .Folder = Me.Folder
            .Fax = Me.Fax
            .Network = Me.Network
            .Parallel = Me.Parallel
            .Usb = Me.Usb
        End With

        Return objClone
    End Function

    ''' <summary>
    ''' Value comparison that returns False at the first differing property and True only when all
    ''' eighteen match. It overloads rather than overrides Object.Equals, so calls through an
    ''' Object-typed reference, and GetHashCode, still use reference identity.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
        ' This is only an alias of the argument. There is no Nothing check, so passing Nothing
        ' raises a NullReferenceException at the first comparison.
        Dim objTarget As CTemporaryRescue = objInfo

        ' String.Equals is ordinal and case-sensitive, so "OK" against "ok" returns False. A
        ' Nothing value on the argument side also yields False rather than an error.
        If Me.Tray1.Equals(objTarget.Tray1) = False Then Return False
        If Me.Tray2.Equals(objTarget.Tray2) = False Then Return False
        If Me.Tray3.Equals(objTarget.Tray3) = False Then Return False
        If Me.Tray4.Equals(objTarget.Tray4) = False Then Return False
        If Me.Lct.Equals(objTarget.Lct) = False Then Return False
        If Me.IrEdh.Equals(objTarget.IrEdh) = False Then Return False
        If Me.ManualTray.Equals(objTarget.ManualTray) = False Then Return False
        If Me.YMCUnit.Equals(objTarget.YMCUnit) = False Then Return False
        If Me.Adf.Equals(objTarget.Adf) = False Then Return False
        If Me.Hdd.Equals(objTarget.Hdd) = False Then Return False
        If Me.PaperInputTray.Equals(objTarget.PaperInputTray) = False Then Return False
        If Me.Punch.Equals(objTarget.Punch) = False Then Return False
        If Me.PZFolder.Equals(objTarget.PZFolder) = False Then Return False
        If Me.Folder.Equals(objTarget.Folder) = False Then Return False
        If Me.Fax.Equals(objTarget.Fax) = False Then Return False
        If Me.Network.Equals(objTarget.Network) = False Then Return False
        If Me.Parallel.Equals(objTarget.Parallel) = False Then Return False
        If Me.Usb.Equals(objTarget.Usb) = False Then Return False

        Return True
    End Function
End Class
End Namespace
