' Holds book-copy settings: an enable flag, a copy type and a bind side, each stored as a string
' and serialized to XML. The Type_ and Bind_ constants give the texts for BookCopyType and Bind.
' New and SetDefault both default to Type_Divide and Bind_Left. Enable is read as a Boolean
' through IsEnable, which XML skips, and Equals compares that parsed flag rather than the raw
' text.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBookCopy
        Private myEnable As String
        Private myBookCopyType As String
        Private myBind As String

        Public Const Type_Book As String = "Book"
        Public Const Type_Divide As String = "Divide"
        Public Const Type_FrontCover As String = "FrontCover"
        Public Const Type_FrontRearCover As String = "FrontRearCover"

        Public Const Bind_Left As String = "LeftBind"
        Public Const Bind_Right As String = "RightBind"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property BookCopyType() As String
            Get
                Return myBookCopyType
            End Get
            Set(ByVal value As String)
                myBookCopyType = value
            End Set
        End Property

        Public Property Bind() As String
            Get
                Return myBind
            End Get
            Set(ByVal value As String)
                myBind = value
            End Set
        End Property

        Public Sub New()
            ' The Boolean False is converted to the text "False" when stored in the String field.
            myEnable = False
            myBookCopyType = Type_Divide
            myBind = Bind_Left
        End Sub

        Public Function Copy() As CBookCopy
            Dim objInfo As New CBookCopy
            With objInfo
                .Enable = Me.Enable
                .BookCopyType = Me.BookCopyType
                .Bind = Me.Bind
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CBookCopy) As Boolean
            With objInfo
                ' Comparing IsEnable instead of Enable makes "False" and "false" count as equal.
                ' Enable text that cannot be read as a Boolean throws InvalidCastException.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                If Not Me.BookCopyType.Equals(.BookCopyType) Then
                    Return False
                End If

                If Not Me.Bind.Equals(.Bind) Then
                    Return False
                End If

            End With
            Return True
        End Function

        Public Sub SetDefault()
            myEnable = False
            myBookCopyType = Type_Divide
            myBind = Bind_Left
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading converts the stored text to Boolean, and writing stores "True" or
                ' "False".
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

    End Class

End Namespace
