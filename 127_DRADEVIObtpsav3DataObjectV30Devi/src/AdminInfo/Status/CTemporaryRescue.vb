' Holds eighteen named string values in one XML-serializable object and lets callers duplicate and
' compare that object. Each value sits in a private field behind a plain read/write property, and
' Copy and Equals both work through those properties. Copy builds a fresh instance and fills every
' property from the current one. Equals walks the same properties in the same order and stops at
' the first difference. Because these pieces are kept in step by hand, a new value needs a field,
' a property, a line in Copy and a line in Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status

    ''' <summary>
    ''' The XmlType attribute sets the XML namespace that XmlSerializer writes and expects for this
    ''' type, so changing it makes XML written earlier stop matching on read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Status")> _
    Public Class CTemporaryRescue

#Region "Declare"
        ''' <summary>
        ''' Every field starts as an empty string rather than Nothing, so Equals can call
        ''' String.Equals on each value of a newly constructed object without a null reference on
        ''' this side.
        ''' </summary>
        Private myTray1 As String = "" ' Tray1
        Private myTray2 As String = "" ' Tray2
        Private myTray3 As String = "" ' Tray3
        Private myTray4 As String = "" ' Tray4
        Private myLct As String = "" ' LCT
        Private myIrEdh As String = "" ' IR-EDH
        Private myManualTray As String = "" ' Manual tray
        Private myYMCUnit As String = "" ' YMC unit
        Private myAdf As String = "" ' ADF
        Private myHdd As String = "" ' Hdd
        Private myPaperInputTray As String = "" ' Paper input tray
        Private myPunch As String = "" ' Punch
        Private myPZFolder As String = "" ' PZ folder
        Private myFolder As String = "" ' Folder
        Private myFax As String = "" ' Fax
        Private myNetwork As String = "" ' Network
        Private myParallel As String = "" ' Parallel
        Private myUsb As String = "" ' Usb
#End Region

#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object before it
        ''' fills the properties; the field initializers above run here and leave all eighteen
        ''' values empty.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CTemporaryRescue
            ' The new instance starts with empty values, and each assignment below overwrites one
            ' of them. A property left out of this list would come back empty in the copy instead
            ' of matching the source.
            Dim obj As New CTemporaryRescue
            With obj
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
            Return obj
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Equals method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean
            ' With objInfo dereferences the argument on every line, so passing Nothing raises
            ' NullReferenceException; callers must pass an instance. Each check uses
            ' String.Equals, which is ordinal and case-sensitive, so "abc" and "ABC" count as
            ' different. A value of Nothing on this object also throws, because Equals is called
            ' on it.
            With objInfo
                ' The first mismatching value returns False at once and the remaining properties
                ' are not examined. For example, if only Tray1 differs, the comparison ends here.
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
            ' True comes back only after all eighteen values matched. This Equals overloads
            ' Object.Equals, so a call whose argument is typed as Object reaches the base method,
            ' which compares references rather than these values.
            Return True
        End Function
#End Region

#Region "Property"
        ''' <summary>
        ''' Each property reads or writes its backing field with no validation, so any string,
        ''' including Nothing, can be stored. XmlSerializer uses these public properties, not the
        ''' private fields, to write and read the values.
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

#End Region

    End Class

End Namespace
