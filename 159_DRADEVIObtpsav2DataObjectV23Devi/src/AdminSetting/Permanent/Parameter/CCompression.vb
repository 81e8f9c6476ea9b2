' Holds four compression method flags, MH, MR, MMR and JBIG, each stored as the text "True" or
' "False" so XmlSerializer writes it as a string. Each flag has a matching XmlIgnore Boolean
' property that converts the same field with CBool on read and CStr on write. The constructor
' starts with MH on and the other three off, and nothing in the class limits how many flags may be
' on at once. Copy and Equals handle the four strings in the order MH, MR, MMR, JBIG.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''圧縮方式クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCompression
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' These defaults must be text CBool can parse, or the Is* getters would throw on a
            ' fresh instance. For example, a new instance gives IsMh True and IsMr, IsMmr and
            ' IsJbig False.
            myMh = "True"
            myMr = "False"
            myMmr = "False"
            myJbig = "False"
        End Sub

        ''' <summary>
        '''MH
        ''' </summary>
        ''' <remarks></remarks>
        Dim myMh As String
        Public Property Mh() As String
            Get
                Return myMh
            End Get
            Set(ByVal Value As String)
                myMh = Value
            End Set
        End Property

        ''' <summary>
        '''MR
        ''' </summary>
        ''' <remarks></remarks>
        Dim myMr As String
        Public Property Mr() As String
            Get
                Return myMr
            End Get
            Set(ByVal Value As String)
                myMr = Value
            End Set
        End Property

        ''' <summary>
        '''MMR
        ''' </summary>
        ''' <remarks></remarks>
        Dim myMmr As String
        Public Property Mmr() As String
            Get
                Return myMmr
            End Get
            Set(ByVal Value As String)
                myMmr = Value
            End Set
        End Property

        ''' <summary>
        '''JBIG
        ''' </summary>
        ''' <remarks></remarks>
        Dim myJbig As String
        Public Property Jbig() As String
            Get
                Return myJbig
            End Get
            Set(ByVal Value As String)
                myJbig = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCompression
            Dim objInfo As New CCompression()
            With objInfo
                ' Four string assignments give a full independent copy, since there are no nested
                ' objects.
                .Mh = Mh
                .Mr = Mr
                .Mmr = Mmr
                .Jbig = Jbig
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CCompression) As Boolean
            With objInfo
                ' Text is compared ordinally. Values written through the Is* setters ("True" or
                ' "False") can therefore differ from hand-set text like "true", even when CBool
                ' reads both the same.
                If Me.Mh.Equals(.Mh) = False Then
                    Return (False)
                End If
                If Me.Mr.Equals(.Mr) = False Then
                    Return (False)
                End If
                If Me.Mmr.Equals(.Mmr) = False Then
                    Return (False)
                End If
                If Me.Jbig.Equals(.Jbig) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Excluded from XML because Mh already carries the value. Setting False stores "False".
        ''' Reading runs CBool on the stored text and throws InvalidCastException for text it can't
        ''' convert, such as empty text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMh() As Boolean
            Get
                Return (CBool(myMh))
            End Get
            Set(ByVal Value As Boolean)
                myMh = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Mr, with the same conversion rules as IsMh.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMr() As Boolean
            Get
                Return (CBool(myMr))
            End Get
            Set(ByVal Value As Boolean)
                myMr = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Mmr, with the same conversion rules as IsMh.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMmr() As Boolean
            Get
                Return (CBool(myMmr))
            End Get
            Set(ByVal Value As Boolean)
                myMmr = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Jbig, with the same conversion rules as IsMh.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsJbig() As Boolean
            Get
                Return (CBool(myJbig))
            End Get
            Set(ByVal Value As Boolean)
                myJbig = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
