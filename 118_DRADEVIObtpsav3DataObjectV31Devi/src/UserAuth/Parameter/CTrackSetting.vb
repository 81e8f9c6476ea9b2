' Describes one track: an ID, a type, a name, info, a password flag and a password stored as
' strings, plus five sub-objects for the total, black-and-white and color print limits, color
' sending and the box count limit, all serialized as XML. Copy and Equals cover the same eleven
' members in the same order, handling the sub-objects through their own Copy and Equals.
' SetDefault resets the strings and calls SetDefault on each existing sub-object, so sub-objects
' obtained earlier through the getters stay attached and see the reset. DispTrackID builds a
' zero-padded display form of the ID and is not serialized.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' トラック設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.UserAuth.Parameter")> _
    Public Class CTrackSetting
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>トラックID</summary>
        Private myTrackID As String = ""
        ''' <summary>トラック種別</summary>
        Private myTrackType As String = "Private"
        ''' <summary>トラック名</summary>
        Private myTrackName As String = ""
        ''' <summary>トラック情報</summary>
        Private myTrackInfo As String = ""
        ''' <summary>
        ''' The password flag is held as the text "True" by default; this class only copies and
        ''' compares it as a string and never parses it.
        ''' </summary>
        Private myEnableTrackPassword As String = "True"
        ''' <summary>トラックパスワード</summary>
        Private myTrackPassword As String = ""
        ''' <summary>トラックパスワード(合計枚数)</summary>
        Private myTotalPrint As CTotalPrint = New CTotalPrint
        ''' <summary>トラックパスワード(白黒印刷)</summary>
        Private myBwPrint As CBwPrint = New CBwPrint
        ''' <summary>トラックパスワード(カラー印刷)</summary>
        Private myColorPrint As CColorPrint = New CColorPrint
        ''' <summary>トラックパスワード(カラー送信)</summary>
        Private myColorSend As CTrackColorSend = New CTrackColorSend
        ''' <summary>ボックス数制限</summary>
        Private myBoxNumberLimit As CTrackBoxLimit = New CTrackBoxLimit
        ''' <summary>トラックID:最大桁数</summary>
        Public Const LENGTH_NUMBER As Integer = 4

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal value As String)
                Me.myTrackID = value
            End Set
        End Property
        ''' <summary>
        ''' Free text; a new object holds "Private", while SetDefault leaves an empty string.
        ''' </summary>
        Public Property TrackType() As String
            Get
                Return Me.myTrackType
            End Get
            Set(ByVal value As String)
                Me.myTrackType = value
            End Set
        End Property
        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal value As String)
                Me.myTrackName = value
            End Set
        End Property
        Public Property TrackInfo() As String
            Get
                Return Me.myTrackInfo
            End Get
            Set(ByVal value As String)
                Me.myTrackInfo = value
            End Set
        End Property
        Public Property EnableTrackPassword() As String
            Get
                Return Me.myEnableTrackPassword
            End Get
            Set(ByVal value As String)
                Me.myEnableTrackPassword = value
            End Set
        End Property
        Public Property TrackPassword() As String
            Get
                Return Me.myTrackPassword
            End Get
            Set(ByVal value As String)
                Me.myTrackPassword = value
            End Set
        End Property
        ''' <summary>
        ''' Each sub-object property starts with its own instance, so Copy, Equals and SetDefault
        ''' can call into it unless a caller assigns Nothing.
        ''' </summary>
        Public Property TotalPrint() As CTotalPrint
            Get
                Return Me.myTotalPrint
            End Get
            Set(ByVal value As CTotalPrint)
                Me.myTotalPrint = value
            End Set
        End Property
        Public Property BwPrint() As CBwPrint
            Get
                Return Me.myBwPrint
            End Get
            Set(ByVal value As CBwPrint)
                Me.myBwPrint = value
            End Set
        End Property
        Public Property ColorPrint() As CColorPrint
            Get
                Return Me.myColorPrint
            End Get
            Set(ByVal value As CColorPrint)
                Me.myColorPrint = value
            End Set
        End Property
        Public Property ColorSend() As CTrackColorSend
            Get
                Return Me.myColorSend
            End Get
            Set(ByVal value As CTrackColorSend)
                Me.myColorSend = value
            End Set
        End Property
        Public Property BoxNumberLimit() As CTrackBoxLimit
            Get
                Return Me.myBoxNumberLimit
            End Get
            Set(ByVal value As CTrackBoxLimit)
                Me.myBoxNumberLimit = value
            End Set
        End Property

        '----------------------------------------------------------------------
        ' Method
        '----------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Deep copy. The five sub-objects are copied through their own Copy, so editing limits on
        ''' the copy leaves this setting unchanged.
        ''' </summary>
        Public Function Copy() As CTrackSetting
            ' Starts from a new instance, whose own default sub-objects are then replaced by
            ' copies of this object's sub-objects.
            Dim ret As New CTrackSetting
            With ret
                .TrackID = Me.TrackID
                .TrackType = Me.TrackType
                .TrackName = Me.TrackName
                .TrackInfo = Me.TrackInfo
                .EnableTrackPassword = Me.EnableTrackPassword
                .TrackPassword = Me.TrackPassword
                .TotalPrint = Me.TotalPrint.Copy()
                .BwPrint = Me.BwPrint.Copy()
                .ColorPrint = Me.ColorPrint.Copy()
                .ColorSend = Me.ColorSend.Copy()
                .BoxNumberLimit = Me.BoxNumberLimit.Copy()
            End With
            Return ret
        End Function
        ''' <summary>
        ''' Compares the six strings case-sensitively and then the five sub-objects through their
        ''' own Equals, stopping at the first difference. Because BoxNumberLimit.Equals ignores the
        ''' count while the limit reads as off, two settings that differ only in that count can
        ''' compare equal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackSetting) As Boolean
            With objInfo
                If Not Me.TrackID.Equals(.TrackID) Then Return False
                If Not Me.TrackType.Equals(.TrackType) Then Return False
                If Not Me.TrackName.Equals(.TrackName) Then Return False
                If Not Me.TrackInfo.Equals(.TrackInfo) Then Return False
                If Not Me.EnableTrackPassword.Equals(.EnableTrackPassword) Then Return False
                If Not Me.TrackPassword.Equals(.TrackPassword) Then Return False
                If Not Me.TotalPrint.Equals(.TotalPrint) Then Return False
                If Not Me.BwPrint.Equals(.BwPrint) Then Return False
                If Not Me.ColorPrint.Equals(.ColorPrint) Then Return False
                If Not Me.ColorSend.Equals(.ColorSend) Then Return False
                If Not Me.BoxNumberLimit.Equals(.BoxNumberLimit) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値を設定します。
        ''' </summary>
        Public Sub SetDefault()
            Me.myTrackID = ""                       'トラックID
            Me.myTrackType = ""                     'トラック種別:"Private"以外はダメ
            Me.myTrackName = ""                     'トラック名
            Me.myTrackInfo = ""                     'トラック情報
            ' The password flag returns to "True", the same text the field starts with.
            Me.myEnableTrackPassword = "True"
            Me.myTrackPassword = ""                 'トラックパスワード
            ' Resets each sub-object in place instead of replacing it: the total print limit
            ' becomes empty and "False", the color send flag becomes "False", and the box limit
            ' becomes "Off" with count "0".
            Me.myTotalPrint.SetDefault()            'トラックパスワード(合計枚数)
            Me.myBwPrint.SetDefault()               'トラックパスワード(印刷枚数)
            Me.myColorPrint.SetDefault()            'トラックパスワード(印刷枚数)
            Me.myColorSend.SetDefault()             'トラックパスワード(カラー送信)
            Me.myBoxNumberLimit.SetDefault()
        End Sub

        '----------------------------------------------------------------------
        ' Property(データチェックロジックを追加)
        '----------------------------------------------------------------------

        ''' <summary>表示用トラックID</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispTrackID() As String
            Get
                ' IsNumeric rejects an empty ID, so a new or reset object displays as an empty
                ' string.
                If IsNumeric(Me.myTrackID) Then
                    ' Pads a numeric ID on the left with zeros to four characters, the same width
                    ' as LENGTH_NUMBER: "7" becomes "0007", while "12345" stays as it is because
                    ' PadLeft never shortens a string.
                    Return Me.myTrackID.PadLeft(4, CType("0", Char))
                Else
                    ' A non-numeric ID such as "A1" displays as an empty string rather than as its
                    ' own text.
                    Return ""
                End If
            End Get
        End Property

    End Class
End Namespace
