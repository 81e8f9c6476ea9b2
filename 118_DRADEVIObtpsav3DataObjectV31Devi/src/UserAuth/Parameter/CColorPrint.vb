' Stores a colour-printing limit as three strings that XmlSerializer writes under the
' DataObjectV31.Device.UserAuth.Parameter namespace. IsLimitOn, IsPrint and LimitValue read and
' write the same backing fields as a Boolean or Integer view. They carry XmlIgnore, so a change
' through either view shows in the other and in the XML. Copy and the typed Equals overload work
' on the string forms, and SetDefault restores the initial values.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ユーザ認証設定(印刷)個別ユーザ認証設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.UserAuth.Parameter")> Public Class CColorPrint

        ''' <summary>カラー印刷制限のon/off状態</summary>
        Private myLimitOn As String = "False"
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        ''' <summary>カラー印刷の有無</summary>
        Private myPrint As String = "False"
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        ''' <summary>カラー印刷の制限枚数</summary>
        Private myLimit As String = ""
        ''' <summary>
        ''' Limit starts empty rather than as a number, and LimitValue reads that as 0.
        ''' </summary>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        ' -----------------------------------------------------------
        '    メソッド
        ' -----------------------------------------------------------

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     クラスの新しいインスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Sub New()
            ' --- Do Nothing ------------------------
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスの複製を生成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Function Copy() As CColorPrint
            ' Strings are immutable, so assigning them gives a copy that later changes to either
            ' object do not affect.
            Dim objInfo As New CColorPrint()

            With objInfo
                .LimitOn = LimitOn
                .Print = Print
                .Limit = Limit
            End With

            Return objInfo
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスが持つすべてのプロパティの値が等しいかを比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>True  :すべてのプロパティの値が等しい
        '''          False :少なくともひとつのプロパティの値が異なる</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CColorPrint) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "False" and "false" differ here even
            ' though IsLimitOn reads both as False. A Nothing argument throws
            ' NullReferenceException.
            With objInfo
                If Not LimitOn.Equals(.LimitOn) Then Return False
                If Not Print.Equals(.Print) Then Return False
                If Not Limit.Equals(.Limit) Then Return False
            End With
            Return True
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 初期値を代入する
        ''' </summary>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Sub SetDefault()
            ' The Boolean False is converted implicitly and stored as the text "False", the same
            ' value the field initialisers use.
            myLimitOn = False
            myPrint = False
            myLimit = ""
        End Sub

    #Region "Enable TrueFalse"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' The implicit conversion accepts "True" or "False" in any case, and numeric text
                ' where nonzero is True. Any other text throws InvalidCastException.
                Return myLimitOn
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                Return myPrint
            End Get
            Set(ByVal value As Boolean)
                myPrint = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' IsNumeric guards the implicit string-to-Integer conversion, so non-numeric text
                ' gives 0 instead of throwing. For example, "abc" gives 0 and "25" gives 25.
                If Not IsNumeric(myLimit) Then
                    Return 0
                Else
                    Return myLimit
                End If
            End Get
            Set(ByVal value As Integer)
                ' The Integer is stored as its decimal text, so setting LimitValue to 30 makes
                ' Limit "30".
                myLimit = value
            End Set
        End Property
    #End Region

    End Class
End Namespace
