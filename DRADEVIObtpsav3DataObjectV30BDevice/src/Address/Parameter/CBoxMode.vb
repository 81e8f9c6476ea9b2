' Pairs a Name with a BoxID, both strings for XML serialization. The constructor calls SetDefault,
' so a new instance has an empty name and BoxID "0". Copy duplicates the pair, and Equals compares
' Name first and then BoxID.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' BoxMode
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBoxMode

    #Region "Member"
        Private myName As String
        Private myBoxID As String
    #End Region

    #Region "Property"
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set

        End Property

        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            SetDefault()
        End Sub
    #End Region

    #Region "Method"
        ''' <summary>
        ''' Both members are strings, so plain assignment is enough.
        ''' </summary>
        Public Function Copy() As CBoxMode
            Dim objBoxMode As New CBoxMode
            With objBoxMode
                .Name = Name
                .BoxID = BoxID
            End With

            Return objBoxMode
        End Function
        ''' <summary>
        ''' Case-sensitive text comparison, so box IDs "0" and "00" differ. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxMode) As Boolean
            Dim boxMode As CBoxMode = objInfo
            If Not Name.Equals(boxMode.Name) Then
                Return False
            ElseIf Not BoxID.Equals(boxMode.BoxID) Then
                Return False
            End If
            boxMode = Nothing
            Return True
        End Function

        Public Sub SetDefault()
            ' An empty string rather than Nothing, so Equals can call Name.Equals on a new
            ' instance.
            myName = ""
            myBoxID = "0"
        End Sub
    #End Region

    End Class
End Namespace
