' Stores a track's send permission, limit flag and limit count as strings, with "True"/"False" for
' the flags, so XML serialization carries them as text. Copy and Equals work on all three strings,
' and SetDefault restores their initial values. The XmlIgnore IsSend and IsLimitOn properties
' convert the flag text to and from Boolean on each access.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' BW FAX/スキャントラックの送信
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CTrackBwSend

        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>送信可否</summary>
        Private mySend As String = "False"
        ''' <summary>制限設定</summary>
        Private myLimitOn As String = "False"
        ''' <summary>最大印刷可能枚数</summary>
        Private myLimit As String = ""

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------

        Public Property Send() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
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
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------
        ' Method
        '--------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CTrackBwSend
            ' Assigning the three strings is enough for an independent copy, since strings are
            ' immutable.
            Dim ret As New CTrackBwSend
            With ret
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackBwSend) As Boolean
            ' objInfo must not be Nothing. Fields compare in the order Send, LimitOn, Limit with
            ' ordinal, case-sensitive String.Equals, and the first mismatch returns False without
            ' checking the rest.
            With objInfo
                If Not Me.Send.Equals(.Send) Then Return False  '送信可否
                If Not Me.LimitOn.Equals(.LimitOn) Then Return False  '制限設定
                If Not Me.Limit.Equals(.Limit) Then Return False  '最大印刷可能枚数
            End With
            Return True
        End Function
        ''' <summary>
        ''' デフォルト値を設定します。
        ''' </summary>
        Public Sub SetDefault()
            ' The Boolean False is stored as the text "False", matching the initial field values,
            ' so a defaulted object Equals a newly created one.
            Me.mySend = False           '送信可否
            Me.myLimitOn = False        '制限設定
            Me.myLimit = ""             '最大印刷可能枚数
        End Sub

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        ''' <summary>送信可否</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool parses "True" or "False". Text that cannot convert to Boolean raises
                ' InvalidCastException, so Send must hold Boolean text whenever this property is
                ' read.
                Return CBool(Me.mySend)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", the form that Send and the XML output then carry.
                Me.mySend = value
            End Set
        End Property
        ''' <summary>制限設定</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Same conversion as IsSend, applied to the limit flag. Limit itself stays a plain
                ' string, with no numeric view in this class.
                Return CBool(Me.myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                ' Stores the flag as "True" or "False", replacing whatever text LimitOn held
                ' before.
                Me.myLimitOn = value
            End Set
        End Property
    End Class
End Namespace
