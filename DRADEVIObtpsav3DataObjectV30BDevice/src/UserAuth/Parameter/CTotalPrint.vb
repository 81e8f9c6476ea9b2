' Stores a total-count print limit as two strings, the limit amount and a True/False switch, so
' that both serialize to XML as text. The typed views IsLimitOn and LimitValue are left out of
' serialization and convert between that text and Boolean or Integer, so editing code may use
' either form. Equals always compares the stored text. SetDefault puts the object back to the same
' values a new instance starts with.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ﾊﾟｽﾜｰﾄﾞ機能(合計枚数)
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CTotalPrint
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>最大印刷可能枚数</summary>
        Private myLimit As String = ""
        ''' <summary>制限設定</summary>
        Private myLimitOn As String = "False"

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------
        ' Method
        '--------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CTotalPrint
            Dim ret As New CTotalPrint
            With ret
                .Limit = Me.Limit
                .LimitOn = Me.LimitOn
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTotalPrint) As Boolean
            ' Ordinal comparison of the stored text, so "True" and "true" count as different even
            ' though IsLimitOn reads both as True. A Nothing argument raises
            ' NullReferenceException.
            With objInfo
                If Not Me.Limit.Equals(.Limit) Then Return False  '最大印刷可能枚数
                If Not Me.LimitOn.Equals(.LimitOn) Then Return False  '制限設定
            End With
            Return True
        End Function
        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            Me.myLimit = ""             '最大印刷可能枚数
            ' The Boolean False is converted to the string "False", matching the field
            ' initializer.
            Me.myLimitOn = False        '制限設定
        End Sub

        '----------------------------------------------------------------------
        ' Property(データチェックロジックを追加)
        '----------------------------------------------------------------------
        ''' <summary> 制限設定 </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case and numeric text such as "0". Any
                ' other text, including an empty string, makes this getter throw
                ' InvalidCastException.
                Return CBool(Me.myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as "True" or "False", the same text the default uses.
                Me.myLimitOn = value
            End Set
        End Property

        ''' <summary>
        ''' 制限枚数数値データ
        ''' </summary>
        ''' <returns>数値データが返ります</returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Non-numeric text, for example the default empty string, reads as 0, so an unset
                ' limit and a limit of 0 look the same here.
                If Not IsNumeric(Me.myLimit) Then
                    Return 0
                End If
                ' Numeric text with a fraction is rounded to the nearest integer with halves going
                ' to even ("12.5" gives 12). A value beyond Integer range throws
                ' OverflowException.
                Return CType(Me.myLimit, Integer)
            End Get
            Set(ByVal value As Integer)
                ' Stores the number as its decimal text, e.g. 25 becomes "25".
                Me.myLimit = value
            End Set
        End Property

    End Class
End Namespace
