' Holds one destination string, written to XML as an element named "To", and it starts as an empty
' string through SetDefault. Copy returns a separate instance with the same value, and Equals
' compares the values case-sensitively.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' EmailMode
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CEmailMode

    #Region "Member"
        Private myToInfo As String
    #End Region

    #Region "Property"
        ''' <summary>
        ''' The XML element name differs from the property name, so serialized data uses "To" rather
        ''' than "ToInfo".
        ''' </summary>
        <XmlElement(ElementName:="To")> _
        Public Property ToInfo() As String
            Get
                Return myToInfo
            End Get
            Set(ByVal Value As String)
                myToInfo = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            SetDefault()
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CEmailMode
            Dim objEmailMode As New CEmailMode
            With objEmailMode
                .ToInfo = ToInfo
            End With

            Return objEmailMode
        End Function

        Public Function Equals(ByVal objInfo As CEmailMode) As Boolean
            Dim emailMode As CEmailMode = objInfo
            ' objInfo and this instance's ToInfo must not be Nothing. An empty string only equals
            ' another empty string.
            If Not ToInfo.Equals(emailMode.ToInfo) Then
                Return False
            End If
            emailMode = Nothing
            Return True
        End Function

        Public Sub SetDefault()
            myToInfo = ""
        End Sub
    #End Region

    End Class
End Namespace
