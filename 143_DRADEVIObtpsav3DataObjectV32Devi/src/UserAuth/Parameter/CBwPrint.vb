' Holds a user's black-and-white print limit as three strings: whether the limit is on, whether
' printing is allowed, and the page limit. XML serialization stores the strings. The Is* and
' LimitValue properties, which are excluded from serialization, convert the same fields to Boolean
' and Integer, so callers get typed values while the XML keeps text. Copy, Equals and SetDefault
' each cover exactly these three fields.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ユーザ認証設定(印刷)個別ユーザ認証設定
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> Public Class CBwPrint
        ''' <summary>白黒印刷制限のon/off状態</summary>
        Private myLimitOn As String = "False"
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        ''' <summary>白黒印刷の有無</summary>
        Private myPrint As String = "False"
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        ''' <summary>白黒印刷の制限枚数</summary>
        Private myLimit As String = ""
        ''' <summary>
        ''' Empty by default; LimitValue reads empty or non-numeric text as 0.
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
            ' --- Do Nothing -----------------
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     インスタンスの複製を生成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Function Copy() As CBwPrint
            ' The three strings go into a new instance, so the clone shares nothing mutable with
            ' this one.
            Dim objInfo As New CBwPrint()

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
        Public Overloads Function Equals(ByVal objInfo As CBwPrint) As Boolean
            ' Uses ordinal, case-sensitive string comparison, so a Limit of "10" differs from
            ' "010" even though LimitValue gives 10 for both.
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
            ' Assigning Boolean False to a String field stores "False", the same text the field
            ' initializers use.
            myLimitOn = False
            myPrint = False
            myLimit = ""
        End Sub

#Region "Enable TrueFalse"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Implicit conversion from the stored text: "True" and "False" map directly, and
                ' text that is neither Boolean nor numeric throws InvalidCastException.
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
                ' IsNumeric guards the implicit conversion: "" or "abc" gives 0, and "25" gives
                ' 25. Numeric text beyond the Integer range still passes IsNumeric and throws
                ' OverflowException when converted.
                If Not IsNumeric(myLimit) Then
                    Return 0
                Else
                    Return myLimit
                End If
            End Get
            Set(ByVal value As Integer)
                ' Stores the Integer as text; for example, 25 becomes "25".
                myLimit = value
            End Set
        End Property
#End Region

    End Class
End Namespace
