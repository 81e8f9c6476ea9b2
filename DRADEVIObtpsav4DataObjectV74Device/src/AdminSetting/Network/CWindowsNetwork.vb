' Stores three name or comment strings, four nested setting objects and three flag fields, each
' flag having a Boolean view excluded from XML. The constructor sets every field to a non-Nothing
' default that Copy and Equals depend on; Copy duplicates nested objects through their own Copy,
' and Equals compares field by field until a mismatch. The DirectHosting and SmbBrowsing flags use
' On/Off text tested only against "Off", while the Enable flag holds CStr text of a Boolean that
' CBool parses back, so text meant for one kind must not be written to the other.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' クラス名:    WindowsNetwork
    ''' </summary>
    ''' <remarks>
    ''' <para>作成情報：2010/06/10</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    <XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region "定数宣言"
        ''' <summary>
        ''' The Boolean setters for DirectHosting and SmbBrowsing write these; their getters compare
        ''' only with "Off", so any other text means enabled.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"   ' 機能状態「有効」
        Private Const FUNC_STATUS_OFF As String = "Off" ' 機能状態「無効」
#End Region

#Region "プロパティの宣言"
        ''' <summary>NetworkIDのグループ名</summary>
        ''' <remarks></remarks>
        Public Property WorkGroup() As String
            Get
                Return Me.myWorkGroup
            End Get
            Set(ByVal Value As String)
                ' Accepts any text, but a Nothing value would make Equals throw since it calls
                ' WorkGroup.Equals on this instance.
                Me.myWorkGroup = Value
            End Set
        End Property

        ''' <summary>コンピュータ名</summary>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Return Me.myHost
            End Get
            Set(ByVal Value As String)
                Me.myHost = Value
            End Set
        End Property

        ''' <summary>コメント</summary>
        ''' <remarks></remarks>
        Public Property Comment() As String
            Get
                Return Me.myComment
            End Get
            Set(ByVal Value As String)
                Me.myComment = Value
            End Set
        End Property

        ''' <summary>WINSメインスキャン機能</summary>
        ''' <remarks></remarks>
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return Me.myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanFunction)
                Me.myScanFunction = Value
            End Set
        End Property

        ''' <summary>WINSメイン印刷機能</summary>
        ''' <remarks></remarks>
        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return Me.myPrintFunction
            End Get
            Set(ByVal Value As Parameter.CPrintFunction)
                Me.myPrintFunction = Value
            End Set
        End Property

        ''' <summary>WINS</summary>
        ''' <remarks></remarks>
        Public Property Wins() As Parameter.CWins
            Get
                Return Me.myWins
            End Get
            Set(ByVal Value As Parameter.CWins)
                Me.myWins = Value
            End Set
        End Property

        ''' <summary>機能有効か Send１TIFFのみ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>SMBサーバー設定にも存在し、WINSと連動する。</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the field, which this class only ever fills with "True" or "False";
                ' text like "On" is neither a Boolean nor a number and makes CBool throw
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr produces "True" or "False", the only texts written to this field.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>SMBサーバー設定</summary>
        ''' <remarks></remarks>
        Public Property SmbServerSetting() As Parameter.CSmbServerSetting
            Get
                Return Me.mySmbServerSetting
            End Get
            Set(ByVal Value As Parameter.CSmbServerSetting)
                Me.mySmbServerSetting = Value
            End Set
        End Property

        ''' <summary>Direct Hosting (Port445) の機能を無効にする</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Exact "Off" is the only False case; "", Nothing and "off" give True. Example:
                ' DirectHosting = "No" makes this return True.
                If Me.myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The shared field is rewritten to exactly On or Off, which also changes the
                ' serialized DirectHosting text.
                If Value = True Then
                    Me.myDirectHosting = FUNC_STATUS_ON
                Else
                    Me.myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>Direct Hosting の機能有効/無効</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DirectHosting() As String
            Get
                ' String form of the field behind IsEnableDirectHosting; this is what XML and
                ' Equals see.
                Return Me.myDirectHosting
            End Get
            Set(ByVal Value As String)
                Me.myDirectHosting = Value
            End Set
        End Property

        ''' <summary>
        ''' SmbSmbBrowsing機能設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableSmbBrowsing() As Boolean
            Get
                ' Follows the Direct Hosting rule: every text except exact "Off" is enabled.
                If Me.mySmbBrowsing = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.mySmbBrowsing = FUNC_STATUS_ON
                Else
                    Me.mySmbBrowsing = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' SmbSmbBrowsing機能有効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmbBrowsing() As String
            Get
                ' Raw text behind IsEnableSmbBrowsing; Equals compares this text, not the flag.
                Return Me.mySmbBrowsing
            End Get
            Set(ByVal Value As String)
                Me.mySmbBrowsing = Value
            End Set
        End Property

#End Region

#Region "公開メソッドの宣言"
        ''' <summary>
        ''' コンストラクタ。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All fields start non-Nothing so Copy and Equals can call members on them unchecked.
            Me.myWorkGroup = ""
            Me.myHost = ""
            Me.myComment = ""
            Me.myScanFunction = New Parameter.CScanFunction
            Me.myPrintFunction = New Parameter.CPrintFunction
            Me.myWins = New Parameter.CWins
            ' "False" in CStr form, which IsEnable parses, rather than the On/Off form of the
            ' other two flags.
            Me.myEnable = CStr(False)
            Me.mySmbServerSetting = New Parameter.CSmbServerSetting
            Me.myDirectHosting = FUNC_STATUS_OFF
            Me.mySmbBrowsing = FUNC_STATUS_OFF
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            ' The Enable flag has only an XmlIgnore Boolean view, so it never reaches XML.
            Dim objNew As New CWindowsNetwork
            ' All ten fields are carried across, strings directly and nested objects through their
            ' own Copy.
            objNew.WorkGroup = Me.WorkGroup
            objNew.Host = Me.Host
            objNew.Comment = Me.Comment
            objNew.ScanFunction = Me.ScanFunction.Copy
            objNew.PrintFunction = Me.PrintFunction.Copy
            objNew.Wins = Me.Wins.Copy
            objNew.SmbServerSetting = Me.SmbServerSetting.Copy
            objNew.DirectHosting = Me.DirectHosting
            objNew.SmbBrowsing = Me.SmbBrowsing
            ' Copying via the Boolean view makes CStr rebuild the text as "True" or "False"; a
            ' source text CBool cannot parse makes this line throw.
            objNew.IsEnable = Me.IsEnable
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較をします。
        ''' </summary>
        ''' <param name="objInfo">管理者設定WindowsNetworkオブジェクト。 </param>
        ''' <returns>objInfoと同一ならTrue。</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean

            ' objInfo must not be Nothing. Nine fields are compared in order, excluding the Enable
            ' flag, so instances that differ only in IsEnable are equal. Strings are compared
            ' ordinally and case-sensitively: SmbBrowsing "on" and "On" differ although
            ' IsEnableSmbBrowsing reads both as True.
            Dim _WindowsNetwork As CWindowsNetwork = objInfo

            If Me.WorkGroup.Equals(_WindowsNetwork.WorkGroup) = False Then
                Return False
            End If
            If Me.Host.Equals(_WindowsNetwork.Host) = False Then
                Return False
            End If
            If Me.Comment.Equals(_WindowsNetwork.Comment) = False Then
                Return False
            End If
            If Me.ScanFunction.Equals(_WindowsNetwork.ScanFunction) = False Then
                Return False
            End If
            If Me.PrintFunction.Equals(_WindowsNetwork.PrintFunction) = False Then
                Return False
            End If
            If Me.Wins.Equals(_WindowsNetwork.Wins) = False Then
                Return False
            End If
            If Me.SmbServerSetting.Equals(_WindowsNetwork.SmbServerSetting) = False Then
                Return False
            End If
            If Me.DirectHosting.Equals(_WindowsNetwork.DirectHosting) = False Then
                Return False
            End If
            If Me.SmbBrowsing.Equals(_WindowsNetwork.SmbBrowsing) = False Then
                Return False
            End If

            _WindowsNetwork = Nothing

            ' Returned after all nine comparisons matched.
            Return True
        End Function
#End Region

#Region "メンバー変数の宣言"
        Private myWorkGroup As String
        Private myHost As String
        Private myComment As String
        Private myScanFunction As Parameter.CScanFunction
        Private myPrintFunction As Parameter.CPrintFunction
        Private myWins As Parameter.CWins
        ''' <summary>
        ''' "True" or "False" text with no string property, reachable only through IsEnable.
        ''' </summary>
        Private myEnable As String    '//ビルド区分:Send１TIFFのみ
        Private mySmbServerSetting As Parameter.CSmbServerSetting
        ''' <summary>
        ''' On/Off text behind both DirectHosting and IsEnableDirectHosting.
        ''' </summary>
        Private myDirectHosting As String '//Direct Hosting
        ''' <summary>
        ''' On/Off text behind both SmbBrowsing and IsEnableSmbBrowsing.
        ''' </summary>
        Private mySmbBrowsing As String '//SMBブラウジング機能
#End Region

    End Class
End Namespace
