' Holds eighteen per-component string values, one property each, with no parsing or validation of
' their contents. The constructor puts "" in every field, Copy moves all eighteen into a new
' instance, and Equals compares them in the same declared order. A property added here must also
' be added to the constructor, Copy and Equals. Otherwise it starts as Nothing, is lost in copies
' and is ignored in comparisons.
Namespace AdminInfo.Status

''' <summary>
''' XmlSerializer writes all eighteen read/write properties under this namespace and rebuilds
''' instances through the public parameterless constructor, so that constructor must stay.
''' </summary>
<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Status")> _
Public Class CTemporaryRescue
#Region "Property"
    Private myTray1 As String
    ''' <summary>
    ''' Like every setter in this class, this one stores the value as given, including Nothing. A
    ''' Nothing value then makes this instance's Equals throw when it reaches the field.
    ''' </summary>
    Public Property Tray1() As String
        Get
            Return myTray1
        End Get
        Set(ByVal Value As String)
            myTray1 = Value
        End Set
    End Property

    Private myTray2 As String
    Public Property Tray2() As String
        Get
            Return myTray2
        End Get
        Set(ByVal Value As String)
            myTray2 = Value
        End Set
    End Property

    Private myTray3 As String
    Public Property Tray3() As String
        Get
            Return myTray3
        End Get
        Set(ByVal Value As String)
            myTray3 = Value
        End Set
    End Property

    Private myTray4 As String
    Public Property Tray4() As String
        Get
            Return myTray4
        End Get
        Set(ByVal Value As String)
            myTray4 = Value
        End Set
    End Property

    Private myLct As String
    Public Property Lct() As String
        Get
            Return myLct
        End Get
        Set(ByVal Value As String)
            myLct = Value
        End Set
    End Property

    Private myIrEdh As String
    Public Property IrEdh() As String
        Get
            Return myIrEdh
        End Get
        Set(ByVal Value As String)
            myIrEdh = Value
        End Set
    End Property

    Private myManualTray As String
    Public Property ManualTray() As String
        Get
            Return myManualTray
        End Get
        Set(ByVal Value As String)
            myManualTray = Value
        End Set
    End Property

    Private myYMCUnit As String
    Public Property YMCUnit() As String
        Get
            Return myYMCUnit
        End Get
        Set(ByVal Value As String)
            myYMCUnit = Value
        End Set
    End Property

    Private myAdf As String
    Public Property Adf() As String
        Get
            Return myAdf
        End Get
        Set(ByVal Value As String)
            myAdf = Value
        End Set
    End Property

    Private myHdd As String
    Public Property Hdd() As String
        Get
            Return myHdd
        End Get
        Set(ByVal Value As String)
            myHdd = Value
        End Set
    End Property

    Private myPaperInputTray As String
    Public Property PaperInputTray() As String
        Get
            Return myPaperInputTray
        End Get
        Set(ByVal Value As String)
            myPaperInputTray = Value
        End Set
    End Property

    Private myPunch As String
    Public Property Punch() As String
        Get
            Return myPunch
        End Get
        Set(ByVal Value As String)
            myPunch = Value
        End Set
    End Property

    Private myPZFolder As String
    Public Property PZFolder() As String
        Get
            Return myPZFolder
        End Get
        Set(ByVal Value As String)
            myPZFolder = Value
        End Set
    End Property

    Private myFolder As String
    Public Property Folder() As String
        Get
            Return myFolder
        End Get
        Set(ByVal Value As String)
            myFolder = Value
        End Set
    End Property

    Private myFax As String
    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal Value As String)
            myFax = Value
        End Set
    End Property

    Private myNetwork As String
    Public Property Network() As String
        Get
            Return myNetwork
        End Get
        Set(ByVal Value As String)
            myNetwork = Value
        End Set
    End Property

    Private myParallel As String
    Public Property Parallel() As String
        Get
            Return myParallel
        End Get
        Set(ByVal Value As String)
            myParallel = Value
        End Set
    End Property

    Private myUsb As String
    Public Property Usb() As String
        Get
            Return myUsb
        End Get
        Set(ByVal Value As String)
            myUsb = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Every field gets "" rather than Nothing, so a fresh instance compares equal to another fresh
    ''' instance, and Equals can call .Equals on each field.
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
    ''' <summary>
    ''' Copies field by field. Strings are immutable, so sharing the references leaves the new
    ''' object independent of later sets on this one.
    ''' </summary>
    Public Function Copy() As CTemporaryRescue
        Dim objNew As New CTemporaryRescue
        With objNew
            .Tray1 = Tray1
            .Tray2 = Tray2
            .Tray3 = Tray3
            .Tray4 = Tray4
            .Lct = Lct
            .IrEdh = IrEdh
            .ManualTray = ManualTray
            .YMCUnit = YMCUnit
            .Adf = Adf
            .Hdd = Hdd
            .PaperInputTray = PaperInputTray
            .Punch = Punch
            .PZFolder = PZFolder
            .Folder = Folder
            .Fax = Fax
            .Network = Network
            .Parallel = Parallel
            .Usb = Usb
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Walks the eighteen fields from Tray1 to Usb with case-sensitive String.Equals and returns
    ''' False at the first mismatch, so a difference only in Usb costs all eighteen tests. objInfo
    ''' must not be Nothing. A Nothing field on this side throws, while a Nothing field on objInfo
    ''' only yields False. As an overload, this method is not used by Object.Equals callers, which
    ''' compare references.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean

        With objInfo
            If Tray1.Equals(.Tray1) = False Then Return False
            If Tray2.Equals(.Tray2) = False Then Return False
            If Tray3.Equals(.Tray3) = False Then Return False
            If Tray4.Equals(.Tray4) = False Then Return False
            If Lct.Equals(.Lct) = False Then Return False
            If IrEdh.Equals(.IrEdh) = False Then Return False
            If ManualTray.Equals(.ManualTray) = False Then Return False
            If YMCUnit.Equals(.YMCUnit) = False Then Return False
            If Adf.Equals(.Adf) = False Then Return False
            If Hdd.Equals(.Hdd) = False Then Return False
            If PaperInputTray.Equals(.PaperInputTray) = False Then Return False
            If Punch.Equals(.Punch) = False Then Return False
            If PZFolder.Equals(.PZFolder) = False Then Return False
            If Folder.Equals(.Folder) = False Then Return False
            If Fax.Equals(.Fax) = False Then Return False
            If Network.Equals(.Network) = False Then Return False
            If Parallel.Equals(.Parallel) = False Then Return False
            If Usb.Equals(.Usb) = False Then Return False

        End With

        ' Reached only when all eighteen fields match; for example, two fresh instances with every
        ' field "" return True.
        Return True

    End Function
#End Region

End Class
End Namespace
