' Stores book-copy output settings as strings that XmlSerializer writes under the
' Address.Parameter namespace: whether the feature is on, the copy method and the binding side.
' The on/off state is kept as text but read and written as a Boolean through IsEnable, which is
' left out of the XML, so only the string form is serialized. New, Copy, Equals and SetDefault all
' work on the same three fields. Equals goes through IsEnable, so differently spelled true or
' false text compares equal.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ブックコピー出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CBookCopy

#Region "Fields"
        ''' <summary>ブックコピー機能の使用状態</summary>
        Private myEnable As String
        ''' <summary>ブックコピー方法</summary>
        Private myBookCopyType As String
        ''' <summary>ブックコピーの分割製本位置</summary>
        Private myBind As String
#End Region

#Region "定数定義"
        ''' <summary>製本方法：製本</summary>
        Public Const Type_Book As String = "Book"
        ''' <summary>製本方法：分割</summary>
        Public Const Type_Divide As String = "Divide"
        ''' <summary>製本方法：表紙のみ</summary>
        Public Const Type_FrontCover As String = "FrontCover"
        ''' <summary>製本方法：表紙＋裏表紙</summary>
        Public Const Type_FrontRearCover As String = "FrontRearCover"

        ''' <summary>製本／分割位置（綴じ方向）：左綴じ</summary>
        Public Const Bind_Left As String = "LeftBind"
        ''' <summary>製本／分割位置（綴じ方向）：右綴じ</summary>
        Public Const Bind_Right As String = "RightBind"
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
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Assigning False to the String field stores the text "False", which IsEnable converts
            ' back to a Boolean. SetDefault repeats these three values.
            myEnable = False
            myBookCopyType = Type_Divide
            myBind = Bind_Left
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCBookCopyオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBookCopy
            ' Copies the raw Enable text rather than IsEnable, so a value such as "1" survives the
            ' copy unchanged.
            Dim Ret As New CBookCopy()

            With Ret
                .Enable = Me.Enable
                .BookCopyType = Me.BookCopyType
                .Bind = Me.Bind
            End With

            Return Ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCBookCopyオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBookCopy) As Boolean
            With objInfo

                ' Enable is compared as a Boolean: "True", "true" and "1" all convert to True and
                ' match each other, while text that is neither Boolean nor numeric makes the
                ' conversion throw InvalidCastException. BookCopyType and Bind use ordinal,
                ' case-sensitive comparison, and objInfo must not be Nothing.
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

        ''' <summary>
        ''' Boolean型 Enable用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType on a String tries Boolean text first, in any case, and then numeric text,
                ' where any non-zero number is True. The setter stores "True" or "False".
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
