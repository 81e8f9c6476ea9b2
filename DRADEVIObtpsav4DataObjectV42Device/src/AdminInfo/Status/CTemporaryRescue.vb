' Records one string value for each of eighteen named device parts (Tray1 through Usb) in a single
' XML-serializable object, and never reads meaning into those values. Copy produces a separate
' instance with the same eighteen strings, and the typed Equals compares them in the same order,
' so the pair tells whether any single entry differs between two reports. Both methods name every
' property explicitly. A new property therefore has to be added to the field list, Copy and Equals
' together, or copies will drop it and comparisons will ignore it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Status
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Status")> _
Public Class CTemporaryRescue
    ''' <summary>
    ''' Every field starts as an empty string, so a freshly constructed instance has no Nothing
    ''' values. XmlSerializer leaves a field at this default when its element is absent from the
    ''' input.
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
    ''' Each property simply passes through to its field with no validation, so any string, Nothing
    ''' included, is stored as given.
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

    ''' <summary>
    ''' Assigns through the properties rather than the fields; each setter only stores the value, so
    ''' the two are equivalent. Because strings are immutable, the copy shares no changeable state
    ''' with the original.
    ''' </summary>
    Public Function Copy() As CTemporaryRescue
        Dim objRtn As CTemporaryRescue

        objRtn = New CTemporaryRescue
        ' The With block targets the new instance, so each bare name on the right-hand side
        ' (Tray1, Tray2, ...) reads this instance's property, while the dotted name on the left
        ' sets the copy's property.
        With objRtn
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
            ' Usb is the last property copied and the last one compared in Equals. Keeping both
            ' lists in the same order as the fields makes a missing entry easy to spot.
            .Usb = Usb

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Compares with String.Equals, an ordinal and case-sensitive check, walking the properties in
    ''' declaration order and returning False at the first mismatch; True means all eighteen
    ''' matched. Example: two instances that differ only in Usb pass seventeen checks and fail at
    ''' the last one.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
        ' objInfo must not be Nothing, and neither may any property of this instance, because each
        ' check calls Equals on this instance's value. A Nothing property on objInfo alone just
        ' makes that check False.
        With objInfo

            If Me.Tray1.Equals(.Tray1) = False Then
                Return False
            End If

            If Me.Tray2.Equals(.Tray2) = False Then
                Return False
            End If

            If Me.Tray3.Equals(.Tray3) = False Then
                Return False
            End If

            If Me.Tray4.Equals(.Tray4) = False Then
                Return False
            End If

            If Me.Lct.Equals(.Lct) = False Then
                Return False
            End If

            If Me.IrEdh.Equals(.IrEdh) = False Then
                Return False
            End If

            If Me.ManualTray.Equals(.ManualTray) = False Then
                Return False
            End If

            If Me.YMCUnit.Equals(.YMCUnit) = False Then
                Return False
            End If

            If Me.Adf.Equals(.Adf) = False Then
                Return False
            End If

            If Me.Hdd.Equals(.Hdd) = False Then
                Return False
            End If

            If Me.PaperInputTray.Equals(.PaperInputTray) = False Then
                Return False
            End If

            If Me.Punch.Equals(.Punch) = False Then
                Return False
            End If

            If Me.PZFolder.Equals(.PZFolder) = False Then
                Return False
            End If

            If Me.Folder.Equals(.Folder) = False Then
                Return False
            End If

            If Me.Fax.Equals(.Fax) = False Then
                Return False
            End If

            If Me.Network.Equals(.Network) = False Then
                Return False
            End If

            If Me.Parallel.Equals(.Parallel) = False Then
                Return False
            End If

            If Me.Usb.Equals(.Usb) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
