' Holds six add-on feature switches for a device as text values, normally "On" or "Off", so that
' they serialize to XML as strings under the given XML type namespace. Each string property has a
' Boolean companion that is excluded from XML. The companion reads the text without regard to
' letter case and writes back exactly "On" or "Off". The constructor turns on every switch except
' FileTypeNoLicence. Copy moves all six strings to a new instance, and Equals compares them
' case-sensitively, so the Boolean view and Equals can disagree about values that differ only in
' letter case.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' 機能追加設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption
        ''' <summary>
        ''' Each field is the only store for one switch; the string property and its Boolean
        ''' companion read and write the same field.
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String
        ''' <summary>
        ''' These are the values written by the constructor and by every Boolean setter; the getters
        ''' accept the On text in any letter case.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"
        ''' <summary>
        ''' bizhubRA
        ''' </summary>
        Public Property BizhubRA() As String
            Get
                ' Returns the raw text, which can be any string that a caller or the XML supplied,
                ' not only On or Off.
                Return myBizhubRA
            End Get
            Set(ByVal value As String)
                myBizhubRA = value
            End Set
        End Property

        ''' <summary>
        ''' 検索→LDAP
        ''' </summary>
        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal value As String)
                mySearchLdap = value
            End Set
        End Property

        ''' <summary>
        ''' ユビキタスクライアント
        ''' </summary>
        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal value As String)
                myUbiquitousClient = value
            End Set
        End Property
        ''' <summary>
        ''' ユビキタスストレージ
        ''' </summary>
        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                myUbiquitousStorage = value
            End Set
        End Property
        ''' <summary>
        ''' ファイルタイプ(No License)
        ''' </summary>
        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal value As String)
                myFileTypeNoLicence = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーコントロール数
        ''' </summary>
        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal value As String)
                myUserControlCnt = value
            End Set
        End Property
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' XmlSerializer creates the object through this constructor before it applies the
            ' elements it finds, so a switch missing from the XML keeps these defaults: On for all
            ' but FileTypeNoLicence, which starts Off.
            BizhubRA = FUNC_STAUS_ON
            SearchLdap = FUNC_STAUS_ON
            FileTypeNoLicence = FUNC_STAUS_OFF
            UbiquitousClient = FUNC_STAUS_ON
            UbiquitousStorage = FUNC_STAUS_ON
            UserControlCnt = FUNC_STAUS_ON
        End Sub

        ''' <summary>コピー</summary>
        Public Function Copy() As CAppOption
            ' New starts with the constructor defaults, which are overwritten below; because
            ' strings are immutable, the copy's values do not change when this instance is changed
            ' later.
            Dim obj As New CAppOption
            With obj
                ' Some values are copied straight from the fields and others through the
                ' properties; the plain setters make both routes store the same text.
                .myBizhubRA = Me.myBizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.myFileTypeNoLicence
                .mySearchLdap = Me.mySearchLdap
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = Me.UserControlCnt
            End With
            Return obj
        End Function

        ''' <summary>比較</summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            ' String.Equals compares ordinally and case-sensitively, so "on" and "On" count as
            ' different here even though both read as True. Nothing as objInfo throws, and so does
            ' a Nothing value on this side; a Nothing only on the argument's side gives False.
            With objInfo
                If BizhubRA.Equals(.BizhubRA) = False Then Return False
                If SearchLdap.Equals(.SearchLdap) = False Then Return False
                If FileTypeNoLicence.Equals(.FileTypeNoLicence) = False Then Return False
                If UbiquitousClient.Equals(.UbiquitousClient) = False Then Return False
                If UbiquitousStorage.Equals(.UbiquitousStorage) = False Then Return False
                If UserControlCnt.Equals(.UserControlCnt) = False Then Return False
            End With
            ' Reached only when all six strings match exactly.
            Return True
        End Function
        ''' <summary>
        ''' BizhubRA対応
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                ' Nothing and the empty string both read as False, and testing them first keeps
                ' ToUpper from being called on Nothing.
                If myBizhubRA Is Nothing OrElse myBizhubRA.Length = 0 Then
                    Return False
                ElseIf myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always writes the standard text, so a stored "on" that reads as True becomes
                ' "On" once it is written back, which also changes what Equals reports.
                If value Then
                    myBizhubRA = FUNC_STAUS_ON
                Else
                    myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 検索→LDAP
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                ' Follows the same rule as IsSupportBizhubRA: a missing value, an empty value or
                ' any text other than On in some letter case reads as False.
                If mySearchLdap Is Nothing OrElse mySearchLdap.Length = 0 Then
                    Return False
                ElseIf mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ファイルタイプ(No License)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                ' Off is the constructor default for this switch, so a new instance reads False
                ' here and True for the other five.
                If myFileTypeNoLicence Is Nothing OrElse myFileTypeNoLicence.Length = 0 Then
                    Return False
                ElseIf myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ユビキタスプリントクライアント対応
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If myUbiquitousClient Is Nothing OrElse myUbiquitousClient.Length = 0 Then
                    Return False
                ElseIf myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUbiquitousClient = FUNC_STAUS_ON
                Else
                    myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ユビキタスプリントストレージ(保存)対応
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                ' An unrecognised value such as "Yes" reads as False, and assigning False then
                ' stores Off.
                If myUbiquitousStorage Is Nothing OrElse myUbiquitousStorage.Length = 0 Then
                    Return False
                ElseIf myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ユーザーコントロール数
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                ' The stored text is read only as an On/Off switch, so a numeric value such as "5"
                ' reads as False.
                If myUserControlCnt Is Nothing OrElse myUserControlCnt.Length = 0 Then
                    Return False
                ElseIf myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' False writes Off instead of clearing the field, so afterwards the raw property
                ' returns "Off", not an empty value.
                If value Then
                    myUserControlCnt = FUNC_STAUS_ON
                Else
                    myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
