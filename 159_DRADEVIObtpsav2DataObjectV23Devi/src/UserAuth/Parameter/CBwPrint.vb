' Holds one user's black-and-white print settings: whether a limit applies, whether printing is
' allowed, and the limit amount, all stored as strings so that XmlSerializer writes them as plain
' text. The Boolean and Integer properties convert to and from those strings and carry XmlIgnore,
' so only the string forms are serialized. Copy, Equals and SetDefault work on the three stored
' strings.
Namespace UserAuth.Parameter
    ''' <summary>ユーザー認証の認証ユーザー設定/白黒印刷設定情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CBwPrint

        ''' <summary>内部格納変数(LimitOn)</summary>
        ''' <remarks></remarks>
        Private myLimitOn As String

        ''' <summary>内部格納変数(Print)</summary>
        ''' <remarks></remarks>
        Private myPrint As String

        ''' <summary>内部格納変数(Limit)</summary>
        ''' <remarks></remarks>
        Private myLimit As String

        ''' <summary>プロパティ(LimitOn)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Set(ByVal value As String)
                myLimitOn = value
            End Set
            Get
                Return myLimitOn
            End Get
        End Property

        ''' <summary>プロパティ(Print)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Print() As String
            Set(ByVal value As String)
                myPrint = value
            End Set
            Get
                Return myPrint
            End Get
        End Property

        ''' <summary>プロパティ(Limit)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Set(ByVal value As String)
                myLimit = value
            End Set
            Get
                Return myLimit
            End Get
        End Property

        '==========================================================================
        '---オリジナルメソッド
        '==========================================================================

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The flags start as the text "False", which is exactly what CStr(False) gives, so a
            ' new instance and one reset by SetDefault compare equal.
            myLimitOn = "False"
            myPrint = "False"
            myLimit = ""
        End Sub

        ''' <summary>自身のインスタンスを複製する</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBwPrint
            Dim wCBwPrint As CBwPrint
            wCBwPrint = New CBwPrint()
            With wCBwPrint
                ' Copying the three string references is a full copy because strings are
                ' immutable.
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With
            Return wCBwPrint
        End Function

        ''' <summary>メンバー変数値の比較</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBwPrint) As Boolean

            ' objInfo and all three strings on Me must be non-Nothing. The comparison is ordinal,
            ' so "False" and "false" do not match.
            With objInfo
                If (Me.LimitOn.Equals(.LimitOn) = False) Then
                    Return False
                End If
                If (Me.Print.Equals(.Print) = False) Then
                    Return False
                End If
                If (Me.Limit.Equals(.Limit) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>インスタン生成後のデフォルト値を再設定する</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' CStr(False) yields "False", matching the constructor's literal.
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>プロパティ(IsLimitOn)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which the getter and CBool can convert back.
                myLimitOn = CStr(value)
            End Set
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text such as "0". Any
                ' other text, including "", raises InvalidCastException.
                Return CBool(myLimitOn)
            End Get
        End Property

        ''' <summary>プロパティ(IsPrint)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Set(ByVal value As Boolean)
                myPrint = CStr(value)
            End Set
            Get
                Return CBool(myPrint)
            End Get
        End Property

        ''' <summary>プロパティ(LimitValue)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Set(ByVal value As Integer)
                ' Setting 0 stores "0", not the default "". Limit and Equals treat that as
                ' different from a fresh instance even though LimitValue reads 0 for both.
                myLimit = CStr(value)
            End Set
            Get
                ' Non-numeric or empty text reads as 0, so "" gives 0 and "250" gives 250.
                If IsNumeric(myLimit) = False Then
                    Return 0
                Else
                    Return CInt(myLimit)
                End If
            End Get
        End Property

    End Class
End Namespace
