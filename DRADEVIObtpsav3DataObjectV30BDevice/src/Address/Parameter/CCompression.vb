' Keeps four compression flags, Mh, Mr, Mmr and Jbig, each stored as Boolean text in a String
' field so the XML serializer writes them as plain elements. Each flag has a Boolean view marked
' XmlIgnore (IsMh, IsMr, IsMmr, IsJbig) that converts the same field both ways, so the two
' properties of a pair always agree. The constructor and SetDefault both leave Mh on and the other
' three off. Copy and Equals cover all four fields.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Compression
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CCompression

    #Region "Member"
        Private myMh As String
        Private myMr As String
        Private myMmr As String
        Private myJbig As String
    #End Region

    #Region "Property"
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set

        End Property

        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set

        End Property

        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set

        End Property

        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            ' Boolean values assigned to these String fields are stored as the text "True" and
            ' "False".
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
        End Sub
    #End Region

    #Region "Method"
        ''' <summary>
        ''' The new instance starts with the constructor defaults and then receives all four values,
        ''' so the result matches this object field by field.
        ''' </summary>
        Public Function Copy() As CCompression
            Dim objCompression As New CCompression
            With objCompression
                .Mh = Mh
                .Mr = Mr
                .Mmr = Mmr
                .Jbig = Jbig
            End With

            Return objCompression
        End Function

        ''' <summary>
        ''' Compares the four fields in order as exact, case-sensitive text and stops at the first
        ''' difference. So "True" and "true" differ here, even though both convert to true through
        ''' the Is properties.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCompression) As Boolean
            Dim compression As CCompression = objInfo
            If Not Mh.Equals(compression.Mh) Then
                Return False
            ElseIf Not Mr.Equals(compression.Mr) Then
                Return False
            ElseIf Not Mmr.Equals(compression.Mmr) Then
                Return False
            ElseIf Not Jbig.Equals(compression.Jbig) Then
                Return False
            End If
            compression = Nothing
            Return True
        End Function

        Public Sub SetDefault()
            myMh = True
            myMr = False
            myMmr = False
            myJbig = False
        End Sub
    #End Region

        ''' <summary>
        ''' IsMh
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                ' The text is converted to Boolean on read, so the field must hold text such as
                ' "True" or "False"; text that cannot be converted raises an InvalidCastException.
                Return myMh
            End Get
            Set(ByVal Value As Boolean)
                myMh = Value
            End Set

        End Property

        ''' <summary>
        ''' IsMr
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return myMr
            End Get
            Set(ByVal Value As Boolean)
                myMr = Value
            End Set

        End Property

        ''' <summary>
        ''' IsMmr
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return myMmr
            End Get
            Set(ByVal Value As Boolean)
                myMmr = Value
            End Set

        End Property

        ''' <summary>
        ''' IsJbig
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return myJbig
            End Get
            Set(ByVal Value As Boolean)
                myJbig = Value
            End Set

        End Property

    End Class
End Namespace
