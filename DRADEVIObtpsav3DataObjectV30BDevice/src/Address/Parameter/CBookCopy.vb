' Describes a book copy setting as three strings: an Enable flag, a copy type (see the Type_
' constants) and a binding side (see the Bind_ constants). The constructor calls SetDefault,
' giving Enable "False", BookCopyType "Divide" and Bind "LeftBind". IsEnable is a Boolean view
' over the same field that XML serialization skips.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' BookCopy
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBookCopy

    #Region "Constant"
        ''' <summary>
        ''' Known values for BookCopyType and Bind. The setters accept any text, so other values are
        ''' stored and serialized unchanged.
        ''' </summary>
        Public Const Type_Book As String = "Book"
        Public Const Type_Divide As String = "Divide"
        Public Const Type_FrontCover As String = "FrontCover"
        Public Const Type_FrontRearCover As String = "FrontRearCover"
        Public Const Bind_Left As String = "LeftBind"
        Public Const Bind_Right As String = "RightBind"
    #End Region

    #Region "Member"
        Private myEnable As String
        Private myBookCopyType As String
        Private myBind As String
    #End Region

    #Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set

        End Property

        Public Property BookCopyType() As String
            Get
                Return myBookCopyType
            End Get
            Set(ByVal Value As String)
                myBookCopyType = Value
            End Set

        End Property

        Public Property Bind() As String
            Get
                Return myBind
            End Get
            Set(ByVal Value As String)
                myBind = Value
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
        ''' All three members are strings, so assigning them gives a copy that later changes to this
        ''' instance do not affect.
        ''' </summary>
        Public Function Copy() As CBookCopy
            Dim objBookCopy As New CBookCopy
            With objBookCopy
                .Enable = Enable
                .BookCopyType = BookCopyType
                .Bind = Bind
            End With

            Return objBookCopy
        End Function
        ''' <summary>
        ''' Compares Enable, BookCopyType and Bind in that order with case-sensitive string
        ''' equality, returning at the first difference. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBookCopy) As Boolean
            Dim bookCopy As CBookCopy = objInfo
            If Not Enable.Equals(bookCopy.Enable) Then
                Return False
            ElseIf Not BookCopyType.Equals(bookCopy.BookCopyType) Then
                Return False
            ElseIf Not Bind.Equals(bookCopy.Bind) Then
                Return False
            End If
            bookCopy = Nothing
            Return True
        End Function


        Public Sub SetDefault()
            ' The Boolean False is stored as the text "False".
            myEnable = False
            myBookCopyType = Type_Divide
            myBind = Bind_Left
        End Sub
    #End Region

        ''' <summary>
        ''' Reading converts the stored text to Boolean, so "False" gives False and text that VB
        ''' cannot convert raises an error. Setting True stores "True".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set

        End Property


    End Class
End Namespace
