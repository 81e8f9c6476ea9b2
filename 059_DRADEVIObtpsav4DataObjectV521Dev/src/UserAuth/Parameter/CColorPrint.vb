' Holds the colour print limit options as three texts for XML under the type name ColorPrint: a
' limit-on flag, a print flag and a limit count. Boolean and Integer views marked XmlIgnore
' convert those texts with VB's string conversions. Copy clones the strings. Equals compares the
' flags ignoring case and checks the count only while the limit is on.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' カラー「印刷」制限オプション(ログ情報)
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ColorPrint")> _
    Public Class CColorPrint

#Region "Member"

        Private myLimitOn As String = "False"
        Private myPrint As String = "False"
        ''' <summary>
        ''' Starts empty, the same value SetDefault writes, so a new object and a reset object agree
        ''' and both read LimitValue 0.
        ''' </summary>
        Private myLimit As String = ""

#End Region


#Region "Property"

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal Value As String)
                myPrint = Value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製されたクラス</returns>
        Public Function Copy() As CColorPrint

            Dim NewInfo As CColorPrint = New CColorPrint

            With NewInfo
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' 同一の情報かを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のデータ </param>
        ''' <returns>True:同一データ False:同一のデータではない</returns>
        Public Function Equals(ByVal objInfo As CColorPrint) As Boolean

            Dim Info As CColorPrint = objInfo

            ' Flags are compared ignoring case; a Nothing flag on either side throws
            ' NullReferenceException.
            If Not Me.LimitOn.ToLower.Equals(Info.LimitOn.ToLower) Then Return False
            If Not Me.Print.ToLower.Equals(Info.Print.ToLower) Then Return False
            ' Limit matters only when the limit is on: with LimitOn 'False' on both sides, Limit
            ' '10' and '' still compare equal. Both LimitOn values already matched above, so the
            ' answer is the same from either side. Non-Boolean LimitOn text throws
            ' InvalidCastException in IsLimitOn.
            If Me.IsLimitOn Then
                If Not Me.Limit.Equals(Info.Limit) Then Return False
            End If

            Return True
        End Function

#End Region

        ''' <summary>
        ''' デフォルトにセット
        ''' </summary>
        Public Sub SetDefault()
            ' Boolean False is stored as the text 'False'.
            myLimitOn = False
            myPrint = False
            myLimit = ""
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' 'True' or 'False' in any case and numeric text convert; any other text throws
                ' InvalidCastException.
                Return myLimitOn
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                Return myPrint
            End Get
            Set(ByVal Value As Boolean)
                myPrint = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Non-numeric or empty text, including the initial value, reads as 0.
                If IsNumeric(myLimit) = False Then Return 0
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                ' Stores the number as decimal text, so 8 becomes '8'.
                myLimit = Value
            End Set
        End Property

    End Class
End Namespace
