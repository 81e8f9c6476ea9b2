' Holds eighteen independent strings, one per named part, such as Tray1 to Tray4, Adf, Hdd, Fax,
' Network and Usb. It lets callers copy or compare them as a whole. No property depends on
' another, and none is parsed or checked, so any text set is stored as-is. Every backing field
' starts as an empty string, so Copy and Equals can call members on a new instance's values. Copy
' assigns all eighteen into a fresh object. Equals walks them in declaration order and stops at
' the first one that differs.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status
''' <summary>
''' CTemporaryRescue class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Status")> _
Public Class CTemporaryRescue
    ''' <summary>
    ''' Starts as an empty string rather than Nothing. The seventeen fields below follow the same
    ''' rule, and Equals needs it because it calls a method on each value of this object.
    ''' </summary>
    Private myTray1 As String = ""
    Public Property Tray1() As String
        Get
            Return Me.myTray1
        End Get
        Set(ByVal Value As String)
            Me.myTray1 = Value
        End Set
    End Property

    Private myTray2 As String = ""
    Public Property Tray2() As String
        Get
            Return Me.myTray2
        End Get
        Set(ByVal Value As String)
            Me.myTray2 = Value
        End Set
    End Property

    Private myTray3 As String = ""
    Public Property Tray3() As String
        Get
            Return Me.myTray3
        End Get
        Set(ByVal Value As String)
            Me.myTray3 = Value
        End Set
    End Property

    Private myTray4 As String = ""
    Public Property Tray4() As String
        Get
            Return Me.myTray4
        End Get
        Set(ByVal Value As String)
            Me.myTray4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and compared as text like every other field here. No validation limits which values
    ''' it may hold.
    ''' </summary>
    Private myLct As String = ""
    Public Property Lct() As String
        Get
            Return Me.myLct
        End Get
        Set(ByVal Value As String)
            Me.myLct = Value
        End Set
    End Property

    Private myIrEdh As String = ""
    Public Property IrEdh() As String
        Get
            Return Me.myIrEdh
        End Get
        Set(ByVal Value As String)
            Me.myIrEdh = Value
        End Set
    End Property

    Private myManualTray As String = ""
    Public Property ManualTray() As String
        Get
            Return Me.myManualTray
        End Get
        Set(ByVal Value As String)
            Me.myManualTray = Value
        End Set
    End Property

    Private myYMCUnit As String = ""
    Public Property YMCUnit() As String
        Get
            Return Me.myYMCUnit
        End Get
        Set(ByVal Value As String)
            Me.myYMCUnit = Value
        End Set
    End Property

    Private myAdf As String = ""
    Public Property Adf() As String
        Get
            Return Me.myAdf
        End Get
        Set(ByVal Value As String)
            Me.myAdf = Value
        End Set
    End Property

    ''' <summary>
    ''' Independent of the other fields. Setting it changes nothing else, and only Copy and Equals
    ''' read it.
    ''' </summary>
    Private myHdd As String = ""
    Public Property Hdd() As String
        Get
            Return Me.myHdd
        End Get
        Set(ByVal Value As String)
            Me.myHdd = Value
        End Set
    End Property

    Private myPaperInputTray As String = ""
    Public Property PaperInputTray() As String
        Get
            Return Me.myPaperInputTray
        End Get
        Set(ByVal Value As String)
            Me.myPaperInputTray = Value
        End Set
    End Property

    Private myPunch As String = ""
    Public Property Punch() As String
        Get
            Return Me.myPunch
        End Get
        Set(ByVal Value As String)
            Me.myPunch = Value
        End Set
    End Property

    Private myPZFolder As String = ""
    Public Property PZFolder() As String
        Get
            Return Me.myPZFolder
        End Get
        Set(ByVal Value As String)
            Me.myPZFolder = Value
        End Set
    End Property

    Private myFolder As String = ""
    Public Property Folder() As String
        Get
            Return Me.myFolder
        End Get
        Set(ByVal Value As String)
            Me.myFolder = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the rest: a private empty-string default behind a public property with no
    ''' checks.
    ''' </summary>
    Private myFax As String = ""
    Public Property Fax() As String
        Get
            Return Me.myFax
        End Get
        Set(ByVal Value As String)
            Me.myFax = Value
        End Set
    End Property

    Private myNetwork As String = ""
    Public Property Network() As String
        Get
            Return Me.myNetwork
        End Get
        Set(ByVal Value As String)
            Me.myNetwork = Value
        End Set
    End Property

    Private myParallel As String = ""
    Public Property Parallel() As String
        Get
            Return Me.myParallel
        End Get
        Set(ByVal Value As String)
            Me.myParallel = Value
        End Set
    End Property

    ''' <summary>
    ''' Last field in declaration order. Equals reaches it only after all seventeen earlier fields
    ''' match.
    ''' </summary>
    Private myUsb As String = ""
    Public Property Usb() As String
        Get
            Return Me.myUsb
        End Get
        Set(ByVal Value As String)
            Me.myUsb = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************
    Public Function Copy() As CTemporaryRescue
        ' Builds an independent copy by assigning every string. Strings are immutable, so sharing
        ' references cannot link the two objects.
        Dim newObject As CTemporaryRescue = New CTemporaryRescue()
        With newObject
            ' The order of assignments does not matter, because the setters only store values and
            ' have no side effects.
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
            ' The eighteenth assignment. A field added to the class has to be added here and in
            ' Equals, or copies and comparisons will ignore it.
            .Usb = Me.Usb
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
        ' objInfo must not be Nothing, because its members are read through With with no check.
        ' Comparison is ordinal and case-sensitive for every field.
        With objInfo
            ' The checks follow declaration order. If Tray1 differs, for example "A" against "a",
            ' the method returns False without looking at the remaining seventeen fields.
            If Not (Me.Tray1.Equals(.Tray1)) Then
                Return False
            End If
            If Not (Me.Tray2.Equals(.Tray2)) Then
                Return False
            End If
            If Not (Me.Tray3.Equals(.Tray3)) Then
                Return False
            End If
            If Not (Me.Tray4.Equals(.Tray4)) Then
                Return False
            End If
            ' Reached only when all four tray values match.
            If Not (Me.Lct.Equals(.Lct)) Then
                Return False
            End If
            If Not (Me.IrEdh.Equals(.IrEdh)) Then
                Return False
            End If
            If Not (Me.ManualTray.Equals(.ManualTray)) Then
                Return False
            End If
            If Not (Me.YMCUnit.Equals(.YMCUnit)) Then
                Return False
            End If
            If Not (Me.Adf.Equals(.Adf)) Then
                Return False
            End If
            If Not (Me.Hdd.Equals(.Hdd)) Then
                Return False
            End If
            If Not (Me.PaperInputTray.Equals(.PaperInputTray)) Then
                Return False
            End If
            If Not (Me.Punch.Equals(.Punch)) Then
                Return False
            End If
            ' Compared separately from Folder, so a value in one is never matched against the
            ' other.
            If Not (Me.PZFolder.Equals(.PZFolder)) Then
                Return False
            End If
            If Not (Me.Folder.Equals(.Folder)) Then
                Return False
            End If
            If Not (Me.Fax.Equals(.Fax)) Then
                Return False
            End If
            If Not (Me.Network.Equals(.Network)) Then
                Return False
            End If
            If Not (Me.Parallel.Equals(.Parallel)) Then
                Return False
            End If
            ' Only when this final check passes are all eighteen fields equal, and the method
            ' returns True.
            If Not (Me.Usb.Equals(.Usb)) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
