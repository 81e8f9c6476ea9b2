' Stores one status string for each of eighteen device parts and ports as an XML-serializable
' value object. These range from paper trays and input units to the network, parallel and USB
' interfaces. Every property is free text that defaults to empty and is never validated or parsed
' here. Copy and Equals each walk all eighteen properties in declaration order. The two lists must
' stay in step, or a property left out of one is silently lost in copies or ignored by
' comparisons.
Namespace AdminInfo.Status
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Status")>
    Public Class CTemporaryRescue

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' Tray1 through Tray4 are four separate numbered properties, not a list. A fifth tray
        ''' would need a new property plus new lines in Copy and Equals.
        ''' </summary>
        Private myTray1 As String = ""
        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal Value As String)
                myTray1 = Value
            End Set
        End Property

        Private myTray2 As String = ""
        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal Value As String)
                myTray2 = Value
            End Set
        End Property

        Private myTray3 As String = ""
        Public Property Tray3() As String
            Get
                Return myTray3
            End Get
            Set(ByVal Value As String)
                myTray3 = Value
            End Set
        End Property

        Private myTray4 As String = ""
        Public Property Tray4() As String
            Get
                Return myTray4
            End Get
            Set(ByVal Value As String)
                myTray4 = Value
            End Set
        End Property

        ''' <summary>
        ''' Lct, IrEdh and YMCUnit keep their own names. Like the trays, they hold whatever text the
        ''' caller assigns.
        ''' </summary>
        Private myLct As String = ""
        Public Property Lct() As String
            Get
                Return myLct
            End Get
            Set(ByVal Value As String)
                myLct = Value
            End Set
        End Property

        Private myIrEdh As String = ""
        Public Property IrEdh() As String
            Get
                Return myIrEdh
            End Get
            Set(ByVal Value As String)
                myIrEdh = Value
            End Set
        End Property

        ''' <summary>
        ''' ManualTray is checked in Equals right after IrEdh and before YMCUnit. That order only
        ''' decides which mismatch ends the comparison first, not the result.
        ''' </summary>
        Private myManualTray As String = ""
        Public Property ManualTray() As String
            Get
                Return myManualTray
            End Get
            Set(ByVal Value As String)
                myManualTray = Value
            End Set
        End Property

        Private myYMCUnit As String = ""
        Public Property YMCUnit() As String
            Get
                Return myYMCUnit
            End Get
            Set(ByVal Value As String)
                myYMCUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Adf and Hdd follow the same pattern. The setter accepts Nothing, but Equals on this
        ''' instance then throws.
        ''' </summary>
        Private myAdf As String = ""
        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal Value As String)
                myAdf = Value
            End Set
        End Property

        Private myHdd As String = ""
        Public Property Hdd() As String
            Get
                Return myHdd
            End Get
            Set(ByVal Value As String)
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' PaperInputTray is separate from Tray1 to Tray4 and from ManualTray. Copy and Equals
        ''' treat it as one more independent string.
        ''' </summary>
        Private myPaperInputTray As String = ""
        Public Property PaperInputTray() As String
            Get
                Return myPaperInputTray
            End Get
            Set(ByVal Value As String)
                myPaperInputTray = Value
            End Set
        End Property

        ''' <summary>
        ''' Punch, PZFolder and Folder are separate entries, so a value set on Folder never affects
        ''' PZFolder or the reverse.
        ''' </summary>
        Private myPunch As String = ""
        Public Property Punch() As String
            Get
                Return myPunch
            End Get
            Set(ByVal Value As String)
                myPunch = Value
            End Set
        End Property

        Private myPZFolder As String = ""
        Public Property PZFolder() As String
            Get
                Return myPZFolder
            End Get
            Set(ByVal Value As String)
                myPZFolder = Value
            End Set
        End Property

        Private myFolder As String = ""
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property

        Private myFax As String = ""
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property

        ''' <summary>
        ''' Network, Parallel and Usb close the list. Together with Fax, they are the last four
        ''' checks Equals makes.
        ''' </summary>
        Private myNetwork As String = ""
        Public Property Network() As String
            Get
                Return myNetwork
            End Get
            Set(ByVal Value As String)
                myNetwork = Value
            End Set
        End Property

        Private myParallel As String = ""
        Public Property Parallel() As String
            Get
                Return myParallel
            End Get
            Set(ByVal Value As String)
                myParallel = Value
            End Set
        End Property

        Private myUsb As String = ""
        Public Property Usb() As String
            Get
                Return myUsb
            End Get
            Set(ByVal Value As String)
                myUsb = Value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' Copies all eighteen strings by reference, which still gives an independent object
        ''' because .NET strings are immutable. The new instance starts from empty defaults, so any
        ''' property missed here would come back empty.
        ''' </summary>
        Public Function Copy() As CTemporaryRescue
            Dim objInfo As New CTemporaryRescue
            With objInfo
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns True only when all eighteen pairs match by ordinal, case-sensitive comparison.
        ''' For example, "Ready" against "ready" in Usb, the last check, still makes the result
        ''' False after seventeen matches. Object.Equals(Object) is not overridden and still
        ''' compares references. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
            With objInfo
                If Not Me.Tray1.Equals(.Tray1) Then Return False
                If Not Me.Tray2.Equals(.Tray2) Then Return False
                If Not Me.Tray3.Equals(.Tray3) Then Return False
                If Not Me.Tray4.Equals(.Tray4) Then Return False
                If Not Me.Lct.Equals(.Lct) Then Return False
                If Not Me.IrEdh.Equals(.IrEdh) Then Return False
                If Not Me.ManualTray.Equals(.ManualTray) Then Return False
                If Not Me.YMCUnit.Equals(.YMCUnit) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
                If Not Me.Hdd.Equals(.Hdd) Then Return False
                If Not Me.PaperInputTray.Equals(.PaperInputTray) Then Return False
                If Not Me.Punch.Equals(.Punch) Then Return False
                If Not Me.PZFolder.Equals(.PZFolder) Then Return False
                If Not Me.Folder.Equals(.Folder) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Network.Equals(.Network) Then Return False
                If Not Me.Parallel.Equals(.Parallel) Then Return False
                If Not Me.Usb.Equals(.Usb) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
