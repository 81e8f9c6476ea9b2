' Holds an extension setting as three texts (Id, Type, Name), each empty by default, for XML
' serialization. Copy returns a new instance with the same texts, and the typed Equals compares
' all three ordinally.
Option Strict Off
Option Explicit On

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CExtensionSetting

        Private myId As String
        Public Property Id() As String
            Get
                Return Me.myId
            End Get
            Set(ByVal Value As String)
                Me.myId = Value
            End Set
        End Property

        Private myType As String
        ''' <summary>
        ''' The brackets let the keyword Type be used as the property name, which is also the name
        ''' XML serialization writes.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Private myName As String
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Sub New()
            Me.myId = ""
            Me.myType = ""
            Me.myName = ""
        End Sub

        Public Function Copy() As CExtensionSetting
            Copy = New CExtensionSetting
            With Copy
                .Id = Me.Id
                .Type = Me.Type
                .Name = Me.Name
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CExtensionSetting) As Boolean
            With objInfo
                ' Returns False at the first differing text. objInfo and its three fields must not
                ' be Nothing.
                Equals = False
                If Me.Id.Equals(.Id) = False Then Exit Function
                If Me.Type.Equals(.Type) = False Then Exit Function
                If Me.Name.Equals(.Name) = False Then Exit Function
            End With
            Return True
        End Function

    End Class
End Namespace
