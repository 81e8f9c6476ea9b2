' Describes the state of one feed tray with six strings (type, name, paper status, paper type,
' remaining amount and TemporaryRescue) and a paper-size object. Copy copies the strings directly
' and hands the paper size to its own Copy. Equals compares each member in turn and hands the
' paper size to that object's Equals. Every string starts empty and the paper size starts as a new
' object, so both methods work on a freshly built instance.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CFeedTrayStatus

        ''' <summary>
        ''' XmlSerializer requires this public parameterless constructor to create the object when
        ''' reading XML.
        ''' </summary>
        Public Sub New()
        End Sub

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myPaperStatus As String = ""
        Public Property PaperStatus() As String
            Get
                Return myPaperStatus
            End Get
            Set(ByVal Value As String)
                myPaperStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' Created up front so Copy and Equals can call into it; setting it to Nothing makes both
        ''' throw.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                myPaperSize = Value
            End Set
        End Property
        Private myPaperType As String = ""
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property
        Private myRemain As String = ""
        Public Property Remain() As String
            Get
                Return myRemain
            End Get
            Set(ByVal Value As String)
                myRemain = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        Public Function Copy() As CFeedTrayStatus
            Dim objInfo As New CFeedTrayStatus
            With objInfo
                .Type = Type
                .Name = Name
                .PaperStatus = PaperStatus
                ' This is the only member copied through a method call; the strings can be shared
                ' because they are immutable.
                .PaperSize = PaperSize.Copy
                .PaperType = PaperType
                .Remain = Remain
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The first differing member ends the check, in the order of the lines below. So two trays
        ''' that differ only in Remain still run the paper-size comparison first. Neither the
        ''' argument nor this instance's members may be Nothing, or a call throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not PaperStatus.Equals(.PaperStatus) Then Return False
                If Not PaperSize.Equals(.PaperSize) Then Return False
                If Not PaperType.Equals(.PaperType) Then Return False
                If Not Remain.Equals(.Remain) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
