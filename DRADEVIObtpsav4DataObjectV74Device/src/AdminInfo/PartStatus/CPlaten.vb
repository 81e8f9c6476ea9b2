' Holds the platen's paper presence, open state and rescue text as strings for XML serialization.
' Copy and Equals walk the same three properties, so a new property must be added to both to
' survive a copy and count in a comparison.
Namespace AdminInfo.PartStatus
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")>
    Public Class CPlaten

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' The empty-string defaults keep Equals from calling methods on Nothing for a new
        ''' instance.
        ''' </summary>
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
#End Region

#Region " Method "
        Public Function Copy() As CPlaten
            Dim objInfo As New CPlaten
            With objInfo
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares case-sensitively and stops at the first mismatch. The argument must not be
        ''' Nothing, and collection lookups do not call this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean
            With objInfo
                If Not Me.PaperExist.Equals(.PaperExist) Then Return False
                If Not Me.Open.Equals(.Open) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
