' Holds eighteen string values, one for each named tray, unit or interface, for XML serialization
' under the Status namespace. Every field starts as an empty string through its initialiser, the
' properties pass values through unchecked, and Copy and Equals walk all eighteen fields in the
' same order. A new field must be added to the field list, a property, Copy and Equals together.
' Otherwise copies will drop it and comparisons will ignore it.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' Sets the XML type namespace that XmlSerializer uses; the element names come from the public
    ''' read/write properties below.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV515s.Device.AdminInfo.Status")> _
    Public Class CTemporaryRescue
        ''' <summary>
        ''' Initialising each field to empty means a fresh instance has no Nothing values, so Equals
        ''' on two new instances returns True instead of throwing.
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

        ''' <summary>
        ''' Each setter stores whatever it is given without checking, so assigning Nothing will make
        ''' a later Equals throw on that field.
        ''' </summary>
        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal value As String)
                myTray1 = value
            End Set
        End Property

        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal value As String)
                myTray2 = value
            End Set
        End Property

        Public Property Tray3() As String
            Get
                Return myTray3
            End Get
            Set(ByVal value As String)
                myTray3 = value
            End Set
        End Property

        Public Property Tray4() As String
            Get
                Return myTray4
            End Get
            Set(ByVal value As String)
                myTray4 = value
            End Set
        End Property

        Public Property Lct() As String
            Get
                Return myLct
            End Get
            Set(ByVal value As String)
                myLct = value
            End Set
        End Property

        Public Property IrEdh() As String
            Get
                Return myIrEdh
            End Get
            Set(ByVal value As String)
                myIrEdh = value
            End Set
        End Property

        Public Property ManualTray() As String
            Get
                Return myManualTray
            End Get
            Set(ByVal value As String)
                myManualTray = value
            End Set
        End Property

        Public Property YMCUnit() As String
            Get
                Return myYMCUnit
            End Get
            Set(ByVal value As String)
                myYMCUnit = value
            End Set
        End Property

        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal value As String)
                myAdf = value
            End Set
        End Property

        Public Property Hdd() As String
            Get
                Return myHdd
            End Get
            Set(ByVal value As String)
                myHdd = value
            End Set
        End Property

        Public Property PaperInputTray() As String
            Get
                Return myPaperInputTray
            End Get
            Set(ByVal value As String)
                myPaperInputTray = value
            End Set
        End Property

        Public Property Punch() As String
            Get
                Return myPunch
            End Get
            Set(ByVal value As String)
                myPunch = value
            End Set
        End Property

        Public Property PZFolder() As String
            Get
                Return myPZFolder
            End Get
            Set(ByVal value As String)
                myPZFolder = value
            End Set
        End Property

        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property

        Public Property Network() As String
            Get
                Return myNetwork
            End Get
            Set(ByVal value As String)
                myNetwork = value
            End Set
        End Property

        Public Property Parallel() As String
            Get
                Return myParallel
            End Get
            Set(ByVal value As String)
                myParallel = value
            End Set
        End Property

        Public Property Usb() As String
            Get
                Return myUsb
            End Get
            Set(ByVal value As String)
                myUsb = value
            End Set
        End Property

        ''' <summary>
        ''' Empty because the initialisers already do the work; it must stay public and
        ''' parameterless so XmlSerializer can create instances.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Function Copy() As CTemporaryRescue
            ' Builds a new instance and assigns all eighteen properties; because strings are
            ' immutable, assigning the references gives an independent copy.
            Dim data As CTemporaryRescue = New CTemporaryRescue
            With data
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
            Return data
        End Function

        ''' <summary>
        ''' Compares the eighteen fields in the same order as Copy, using exact, case-sensitive
        ''' String.Equals; objInfo must not be Nothing. For example, two instances that differ only
        ''' in Usb pass seventeen tests before failing on the last one.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
            With objInfo
                ' The single-line If form returns as soon as a field differs, so later fields are
                ' not examined.
                If Not Tray1.Equals(.Tray1) Then Return False
                If Not Tray2.Equals(.Tray2) Then Return False
                If Not Tray3.Equals(.Tray3) Then Return False
                If Not Tray4.Equals(.Tray4) Then Return False
                If Not Lct.Equals(.Lct) Then Return False
                If Not IrEdh.Equals(.IrEdh) Then Return False
                If Not ManualTray.Equals(.ManualTray) Then Return False
                If Not YMCUnit.Equals(.YMCUnit) Then Return False
                If Not Adf.Equals(.Adf) Then Return False
                If Not Hdd.Equals(.Hdd) Then Return False
                If Not PaperInputTray.Equals(.PaperInputTray) Then Return False
                If Not Punch.Equals(.Punch) Then Return False
                If Not PZFolder.Equals(.PZFolder) Then Return False
                If Not Folder.Equals(.Folder) Then Return False
                If Not Fax.Equals(.Fax) Then Return False
                If Not Network.Equals(.Network) Then Return False
                If Not Parallel.Equals(.Parallel) Then Return False
                If Not Usb.Equals(.Usb) Then Return False
            End With

            ' Reached only when all eighteen fields match, which includes two instances that both
            ' hold empty strings throughout.
            Return True
        End Function
    End Class
End Namespace
