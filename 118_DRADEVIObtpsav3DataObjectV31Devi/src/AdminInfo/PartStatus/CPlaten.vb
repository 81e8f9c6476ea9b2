' Holds platen state as three strings, PaperExist, Open and TemporaryRescue, each starting empty,
' and provides Copy and a value-based Equals over them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CPlaten

        ''' <summary>
        ''' XmlSerializer requires this parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        Private myPaperExist As String = ""
        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property
        Private myOpen As String = ""
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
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
        Public Function Copy() As CPlaten
            Dim objInfo As New CPlaten
            With objInfo
                .PaperExist = PaperExist
                ' Me.Open is read from this instance, the source of the copy, while .Open is the
                ' new object's property.
                .Open = Me.Open
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks PaperExist, Open and TemporaryRescue in order with ordinal string comparison and
        ''' returns False on the first difference; for example, "Open" against "open" fails. The
        ''' argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean
            With objInfo
                If Not PaperExist.Equals(.PaperExist) Then Return False
                If Not Open.Equals(.Open) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
