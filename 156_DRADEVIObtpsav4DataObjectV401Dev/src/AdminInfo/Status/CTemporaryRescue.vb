' Holds eighteen independent string values, one per property, in a record that XmlSerializer
' writes under the DataObjectV401.Device.AdminInfo.Status namespace. No member interprets the
' strings: callers assign them, Copy duplicates them and Equals compares them. The constructor,
' Copy and Equals each list the properties in the same order. Any property added or removed must
' be changed in all three places, or copies will lose the value and comparisons will ignore it.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Status

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Status")> _
Public Class CTemporaryRescue

#Region "Const"

#End Region

#Region "Variable"
    ''' <summary>
    ''' Every property in this class is a plain pass-through to a private field, with no validation
    ''' or change notification. Any string, including Nothing, is stored exactly as given.
    ''' </summary>
    Public Property Tray1() As String
        Get
            Return myTray1
        End Get
        Set(ByVal Value As String)
            myTray1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Initialized to an empty string here and again in the constructor, so a new instance never
    ''' holds Nothing in any field.
    ''' </summary>
    Private myTray1 As String = ""

    Public Property Tray2() As String
        Get
            Return myTray2
        End Get
        Set(ByVal Value As String)
            myTray2 = Value
        End Set
    End Property
    Private myTray2 As String = ""

    Public Property Tray3() As String
        Get
            Return myTray3
        End Get
        Set(ByVal Value As String)
            myTray3 = Value
        End Set
    End Property
    Private myTray3 As String = ""

    Public Property Tray4() As String
        Get
            Return myTray4
        End Get
        Set(ByVal Value As String)
            myTray4 = Value
        End Set
    End Property
    Private myTray4 As String = ""

    Public Property Lct() As String
        Get
            Return myLct
        End Get
        Set(ByVal Value As String)
            myLct = Value
        End Set
    End Property
    Private myLct As String = ""

    Public Property IrEdh() As String
        Get
            Return myIrEdh
        End Get
        Set(ByVal Value As String)
            myIrEdh = Value
        End Set
    End Property
    Private myIrEdh As String = ""

    Public Property ManualTray() As String
        Get
            Return myManualTray
        End Get
        Set(ByVal Value As String)
            myManualTray = Value
        End Set
    End Property
    Private myManualTray As String = ""

    Public Property YMCUnit() As String
        Get
            Return myYMCUnit
        End Get
        Set(ByVal Value As String)
            myYMCUnit = Value
        End Set
    End Property
    Private myYMCUnit As String = ""

    Public Property Adf() As String
        Get
            Return myAdf
        End Get
        Set(ByVal Value As String)
            myAdf = Value
        End Set
    End Property
    Private myAdf As String = ""

    Public Property Hdd() As String
        Get
            Return myHdd
        End Get
        Set(ByVal Value As String)
            myHdd = Value
        End Set
    End Property
    Private myHdd As String = ""

    Public Property PaperInputTray() As String
        Get
            Return myPaperInputTray
        End Get
        Set(ByVal Value As String)
            myPaperInputTray = Value
        End Set
    End Property
    Private myPaperInputTray As String = ""

    Public Property Punch() As String
        Get
            Return myPunch
        End Get
        Set(ByVal Value As String)
            myPunch = Value
        End Set
    End Property
    Private myPunch As String = ""

    Public Property PZFolder() As String
        Get
            Return myPZFolder
        End Get
        Set(ByVal Value As String)
            myPZFolder = Value
        End Set
    End Property
    Private myPZFolder As String = ""

    Public Property Folder() As String
        Get
            Return myFolder
        End Get
        Set(ByVal Value As String)
            myFolder = Value
        End Set
    End Property
    Private myFolder As String = ""

    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal Value As String)
            myFax = Value
        End Set
    End Property
    Private myFax As String = ""

    Public Property Network() As String
        Get
            Return myNetwork
        End Get
        Set(ByVal Value As String)
            myNetwork = Value
        End Set
    End Property
    Private myNetwork As String = ""

    Public Property Parallel() As String
        Get
            Return myParallel
        End Get
        Set(ByVal Value As String)
            myParallel = Value
        End Set
    End Property
    Private myParallel As String = ""

    Public Property Usb() As String
        Get
            Return myUsb
        End Get
        Set(ByVal Value As String)
            myUsb = Value
        End Set
    End Property
    ''' <summary>
    ''' Last of the eighteen fields. Its position here matches its position in the constructor, Copy
    ''' and Equals, which keeps all four lists easy to check against one another.
    ''' </summary>
    Private myUsb As String = ""

#End Region

#Region "Generate Method"
    ''' <summary>
    ''' Writes the backing fields directly rather than going through the properties. Because the
    ''' setters only assign, the result is the same: all eighteen values start empty, so two new
    ''' instances compare equal.
    ''' </summary>
    Public Sub New()
        myTray1 = ""
        myTray2 = ""
        myTray3 = ""
        myTray4 = ""
        myLct = ""
        myIrEdh = ""
        myManualTray = ""
        myYMCUnit = ""
        myAdf = ""
        myHdd = ""
        myPaperInputTray = ""
        myPunch = ""
        myPZFolder = ""
        myFolder = ""
        myFax = ""
        myNetwork = ""
        myParallel = ""
        myUsb = ""
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CTemporaryRescue
        ' Builds a new instance and then overwrites every empty default with this object's value.
        ' Strings are immutable, so the copy shares nothing that can change.
        Dim objCopy As New CTemporaryRescue
        With objCopy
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
        Return objCopy
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Returns True only when all eighteen strings match under ordinal, case-sensitive
    ''' String.Equals. The argument must not be Nothing, and neither may any property of Me, since
    ''' members are called on both. This overload does not override Object.Equals(Object), so
    ''' collections and hash tables still compare instances by reference.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
        Dim obj As CTemporaryRescue = objInfo

        ' Each line returns False at the first mismatch. For example, when only Tray1 differs, the
        ' other seventeen properties are never read.
        If Tray1.Equals(obj.Tray1) = False Then Return False
        If Tray2.Equals(obj.Tray2) = False Then Return False
        If Tray3.Equals(obj.Tray3) = False Then Return False
        If Tray4.Equals(obj.Tray4) = False Then Return False
        If Lct.Equals(obj.Lct) = False Then Return False
        If IrEdh.Equals(obj.IrEdh) = False Then Return False
        If ManualTray.Equals(obj.ManualTray) = False Then Return False
        If YMCUnit.Equals(obj.YMCUnit) = False Then Return False
        If Adf.Equals(obj.Adf) = False Then Return False
        If Hdd.Equals(obj.Hdd) = False Then Return False
        If PaperInputTray.Equals(obj.PaperInputTray) = False Then Return False
        If Punch.Equals(obj.Punch) = False Then Return False
        If PZFolder.Equals(obj.PZFolder) = False Then Return False
        If Folder.Equals(obj.Folder) = False Then Return False
        If Fax.Equals(obj.Fax) = False Then Return False
        If Network.Equals(obj.Network) = False Then Return False
        If Parallel.Equals(obj.Parallel) = False Then Return False
        If Usb.Equals(obj.Usb) = False Then Return False

        ' Reached only after all eighteen comparisons have succeeded.
        Return True
    End Function

#End Region

End Class
End Namespace
