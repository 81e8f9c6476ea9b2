' Groups capability data: an iFax capability flag kept as text, plus resolution, paper and
' compression capability objects. The constructor builds each child object, and SetDefault resets
' the flag and then calls each child's SetDefault. Copy asks each child for its own Copy, and
' Equals compares the text before asking each child's Equals, so how deep these go depends on the
' child classes. IsIfaxCapability is a Boolean view of the same text field and is not serialized.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Capability
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.Address.Parameter")> _
    Public Class CCapability

    #Region "Member"
        ''' <summary>
        ''' An empty string means the flag is unset.
        ''' </summary>
        Private myIfaxCapability As String
        Private myResolutionCapability As CResolutionCapability
        Private myPaperCapability As CPaperCapability
        Private myCompression As CCompression
    #End Region

    #Region "Property"
        Public Property IfaxCapability() As String
            Get
                Return myIfaxCapability
            End Get
            Set(ByVal Value As String)
                myIfaxCapability = Value
            End Set

        End Property

        ''' <summary>
        ''' The setter stores the reference it is given, not a copy, so later changes made through
        ''' that object show up here.
        ''' </summary>
        Public Property ResolutionCapability() As CResolutionCapability
            Get
                Return myResolutionCapability
            End Get
            Set(ByVal Value As CResolutionCapability)
                myResolutionCapability = Value
            End Set

        End Property

        Public Property PaperCapability() As CPaperCapability
            Get
                Return myPaperCapability
            End Get
            Set(ByVal Value As CPaperCapability)
                myPaperCapability = Value
            End Set

        End Property

        Public Property Compression() As CCompression
            Get
                Return myCompression
            End Get
            Set(ByVal Value As CCompression)
                myCompression = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        ''' <summary>
        ''' Sets the starting state directly instead of calling SetDefault. SetDefault needs these
        ''' child objects to exist, because it calls methods on them.
        ''' </summary>
        Public Sub New()
            myIfaxCapability = ""
            myResolutionCapability = New CResolutionCapability
            myPaperCapability = New CPaperCapability
            myCompression = New CCompression
        End Sub
    #End Region

    #Region "Method"
        ''' <summary>
        ''' Each child is copied with its own Copy instead of being handed over as the same
        ''' reference.
        ''' </summary>
        Public Function Copy() As CCapability
            Dim objCapability As New CCapability
            With objCapability
                .IfaxCapability = IfaxCapability
                .ResolutionCapability = ResolutionCapability.Copy()
                .PaperCapability = PaperCapability.Copy()
                .Compression = Compression.Copy()
            End With

            Return objCapability
        End Function

        ''' <summary>
        ''' Checks the iFax text first, then resolution, paper and compression, and returns False at
        ''' the first difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCapability) As Boolean
            Dim capability As CCapability = objInfo
            If Not IfaxCapability.Equals(capability.IfaxCapability) Then
                Return False
            ElseIf Not ResolutionCapability.Equals(capability.ResolutionCapability) Then
                Return False
            ElseIf Not PaperCapability.Equals(capability.PaperCapability) Then
                Return False
            ElseIf Not Compression.Equals(capability.Compression) Then
                Return False
            End If
            capability = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Resets the children in place rather than replacing them, so references obtained earlier
        ''' through the properties stay attached to this object.
        ''' </summary>
        Public Sub SetDefault()
            myIfaxCapability = ""
            myResolutionCapability.SetDefault()
            myPaperCapability.SetDefault()
            myCompression.SetDefault()
        End Sub
    #End Region

        ''' <summary>
        ''' Flag view of IfaxCapability, excluded from XML. Empty text reads as False; other text
        ''' must be convertible by VB to Boolean.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                If myIfaxCapability = "" Then
                    Return False
                End If
                Return myIfaxCapability
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", so after any set the serialized IfaxCapability is one
                ' of these two strings.
                myIfaxCapability = Value
            End Set

        End Property

    End Class
End Namespace
