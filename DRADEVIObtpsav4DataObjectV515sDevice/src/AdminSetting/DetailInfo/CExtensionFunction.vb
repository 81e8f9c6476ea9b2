' Records five extension features as text that XML serialization writes under the type name
' ExtensionFunction, and pairs every text property with an XmlIgnore Boolean property over the
' same field. All five start at "Off". Copy builds a new instance and copies the five texts.
' Equals compares the Boolean readings rather than the text, so "", Nothing, "Off" and any text
' other than an exact "On" count as equal there. The getters are case-sensitive, so "on" reads
' False.
Option Strict On
Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' 拡張機能クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ExtensionFunction")> _
    Public Class CExtensionFunction


#Region "定数"
        ''' <summary>
        ''' Only this exact text reads as True; each setter writes one of these two constants.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Serialized as given; any text is accepted here, and only IsMyPanel interprets it.
        ''' </summary>
        Private myMyPanel As String
        ''' <summary>
        ''' マイパネル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MyPanel() As String
            Get
                Return myMyPanel
            End Get
            Set(ByVal value As String)
                Me.myMyPanel = value
            End Set
        End Property
        ''' <summary>
        ''' Backing text for MyAddress and IsMyAddress; Copy writes this field directly.
        ''' </summary>
        Private myMyAddress As String
        ''' <summary>
        ''' マイアドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MyAddress() As String
            Get
                Return myMyAddress
            End Get
            Set(ByVal value As String)
                Me.myMyAddress = value
            End Set
        End Property
        Private myCompactXps As String
        ''' <summary>
        ''' Compact XPSファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompactXps() As String
            Get
                Return myCompactXps
            End Get
            Set(ByVal value As String)
                Me.myCompactXps = value
            End Set
        End Property

        ''' <summary>
        ''' Backing text for SearchablePdfDictionary and IsSearchablePdfDictionary.
        ''' </summary>
        Private mySearchablePdfDictionary As String
        ''' <summary>
        ''' Searchable PDFテキスト活用
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchablePdfDictionary() As String
            Get
                Return mySearchablePdfDictionary
            End Get
            Set(ByVal value As String)
                mySearchablePdfDictionary = value
            End Set
        End Property

        Private myVoiceData As String
        ''' <summary>
        ''' 音声データガイダンス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VoiceData() As String
            Get
                Return Me.myVoiceData
            End Get
            Set(ByVal value As String)
                Me.myVoiceData = value
            End Set
        End Property
#End Region
#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each feature starts at "Off", which every Is... getter reads as False.
            Me.myMyPanel = FUNC_STAUS_OFF
            Me.myMyAddress = FUNC_STAUS_OFF
            Me.myCompactXps = FUNC_STAUS_OFF
            Me.mySearchablePdfDictionary = FUNC_STAUS_OFF
            Me.myVoiceData = FUNC_STAUS_OFF
        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExtensionFunction

            Dim cloneInstance As New CExtensionFunction

            With cloneInstance
                .MyPanel = Me.MyPanel
                ' Writes the private field directly instead of through the MyAddress property;
                ' both routes store the same value, because that property's setter only assigns
                ' the field.
                .myMyAddress = Me.MyAddress
                .CompactXps = Me.CompactXps
                .SearchablePdfDictionary = Me.SearchablePdfDictionary
                .VoiceData = Me.VoiceData
            End With

            Return cloneInstance

        End Function


        ''' <summary>
        ''' 拡張機能と比較し、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <remarks>比べる対象</remarks>
        ''' <returns>True：同じ場合</returns>
        Public Function Equals(ByVal objInfo As CExtensionFunction) As Boolean
            With objInfo
                ' The Boolean readings are compared, so "" and "Off" are equal here although they
                ' serialize differently. objInfo must not be Nothing.
                If Not Me.IsMyPanel.Equals(.IsMyPanel) Then Return False
                If Not Me.IsMyAddress.Equals(.IsMyAddress) Then Return False
                If Not Me.IsCompactXps.Equals(.IsCompactXps) Then Return False
                If Not Me.IsSearchablePdfDictionary.Equals(.IsSearchablePdfDictionary) Then Return False
                If Not Me.IsVoiceData.Equals(.IsVoiceData) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' マイパネルのサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMyPanel() As Boolean
            Get
                ' Nothing or empty text reads as False; the guard keeps the Equals call below from
                ' running on Nothing.
                If Me.myMyPanel Is Nothing OrElse Me.myMyPanel.Length = 0 Then
                    Return False
                End If
                ' Case-sensitive: only an exact "On" returns True.
                If Me.myMyPanel.Equals(FUNC_STAUS_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' True writes "On" and False writes "Off", so the value reads back as set.
                If value Then
                    Me.myMyPanel = FUNC_STAUS_ON
                Else
                    Me.myMyPanel = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' マイアドレスのサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMyAddress() As Boolean
            Get
                ' Nothing or empty text reads as False without an error.
                If Me.myMyAddress Is Nothing OrElse Me.myMyAddress.Length = 0 Then
                    Return False
                End If
                ' Exact, case-sensitive match against "On".
                If Me.myMyAddress.Equals(FUNC_STAUS_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myMyAddress = FUNC_STAUS_ON
                Else
                    Me.myMyAddress = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Compact XPSのサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsCompactXps() As Boolean
            Get
                ' Nothing or empty text reads as False before the comparison.
                If Me.myCompactXps Is Nothing OrElse Me.myCompactXps.Length = 0 Then
                    Return False
                End If
                ' Only an exact "On" counts; "ON" reads False.
                If Me.myCompactXps.Equals(FUNC_STAUS_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myCompactXps = FUNC_STAUS_ON
                Else
                    Me.myCompactXps = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Searchable PDFのサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSearchablePdfDictionary() As Boolean
            Get
                ' Nothing or empty text reads as False.
                If Me.mySearchablePdfDictionary Is Nothing OrElse Me.mySearchablePdfDictionary.Length = 0 Then
                    Return False
                End If
                ' Exact, case-sensitive match against "On".
                If Me.mySearchablePdfDictionary.Equals(FUNC_STAUS_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySearchablePdfDictionary = FUNC_STAUS_ON
                Else
                    Me.mySearchablePdfDictionary = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 音声データガイダンスのサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsVoiceData() As Boolean
            Get
                ' Nothing or empty text reads as False; this keeps Equals from failing on such a
                ' field.
                If Me.myVoiceData Is Nothing OrElse Me.myVoiceData.Length = 0 Then
                    Return False
                End If
                ' Exact match: "on" reads False here.
                If Me.myVoiceData.Equals(FUNC_STAUS_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical "On" or "Off", which the getter reads back unchanged.
                If value Then
                    Me.myVoiceData = FUNC_STAUS_ON
                Else
                    Me.myVoiceData = FUNC_STAUS_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
