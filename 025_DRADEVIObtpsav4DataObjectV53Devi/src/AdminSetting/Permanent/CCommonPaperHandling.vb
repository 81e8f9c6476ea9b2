' Holds the shared paper-handling settings, six as plain strings and four as nested setting
' objects, and gives value-style Copy and Equals over all ten. Copy rebuilds each nested object
' through its own Copy and assigns the strings directly. Equals visits the same ten members in
' declaration order and returns at the first mismatch. A new member has to be added to both
' methods, or clones will drop it and comparisons will ignore it.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 機能/共通用紙取扱設定テーブル データクラス
    ''' </summary>
    Public Class CCommonPaperHandling
        '自動給紙トレイ選択
        Private myAutoTraySelect As New CAutoTraySelect
        '給紙トレイ用紙サイズ不一致時
        Private myTrayUnmatch As String = ""
        'リスト用紙設定(リストプリント,ファックスリストプリント用トレイ)
        Private myListPrintTray As String = ""
        '受信プリント(外部受信(ＦＡＸ)日付印刷,外部受信（IPファクス）日付印刷,内部受信(インターネットFAX)日付印刷,กระดาษเหนือหนาเตือน)
        Private myReceivePrint As New CReceivePrint()
        'ジョブオフセット機能
        Private myJobOffset As String = ""
        'コピー中のプリントジョブの制御
        Private myControlPrintJobWhenCopying As String = ""
        '排紙トレイ優先順位
        Private myOutputTrayPriority As New COutputTrayPriority()
        'フィニッシャー警告画面
        Private myFinisherWaring As String = ""
        'ブランクページ印刷設定
        Private myPrintBlankPage As String = ""
        'ビンセッティング設定
        Private myBinSetting As New CBinSetting()

        ''' <summary>自動給紙トレイ選択</summary>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                ' The setter stores the caller's object as is, so the caller and this instance
                ' share it until Copy is used. Setting Nothing makes Copy and Equals throw when
                ' they reach this member.
                Return myAutoTraySelect
            End Get
            Set(ByVal Value As CAutoTraySelect)
                myAutoTraySelect = Value
            End Set
        End Property

        ''' <summary>給紙トレイ用紙サイズ不一致時</summary>
        Public Property TrayUnmatch() As String
            Get
                ' Stored text defaults to "" rather than Nothing, which keeps the String.Equals
                ' calls in Equals from throwing on a fresh instance; the setter accepts Nothing
                ' unchecked.
                Return myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                myTrayUnmatch = Value
            End Set
        End Property

        ''' <summary>リスト用紙設定(リストプリント,ファックスリストプリント用トレイ)</summary>
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal Value As String)
                myListPrintTray = Value
            End Set
        End Property

        ''' <summary>受信プリント設定</summary>
        Public Property ReceivePrint() As CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal Value As CReceivePrint)
                myReceivePrint = Value
            End Set
        End Property

        ''' <summary>ジョブオフセット機能</summary>
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal Value As String)
                myJobOffset = Value
            End Set
        End Property

        ''' <summary>コピー中のプリントジョブの制御</summary>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                myControlPrintJobWhenCopying = Value
            End Set
        End Property

        ''' <summary>排紙トレイ優先順位</summary>
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal Value As COutputTrayPriority)
                myOutputTrayPriority = Value
            End Set
        End Property

        ''' <summary>フィニッシャー警告画面</summary>
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal Value As String)
                myFinisherWaring = Value
            End Set
        End Property

        ''' <summary>ブランクページ印刷設定</summary>
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property

        ''' <summary>ビンセッティング設定</summary>
        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal Value As CBinSetting)
                myBinSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト複製
        ''' </summary>
        ''' <returns>
        ''' 複製されたオブジェクト参照を返却します。
        ''' </returns>
        Public Function Copy() As CCommonPaperHandling
            ' Field initializers give the new instance its own default nested objects, which the
            ' Copy results below then replace.
            Dim objRet As New CCommonPaperHandling

            With objRet
                ' Each of the four nested objects goes through its own Copy rather than sharing
                ' the reference with this instance. A nested member that has been set to Nothing
                ' makes this block throw.
                .AutoTraySelect = AutoTraySelect.Copy()
                ' Strings are immutable, so assigning the same reference is enough to keep the
                ' clone's text settings independent of this instance.
                .TrayUnmatch = TrayUnmatch
                .ListPrintTray = ListPrintTray
                .ReceivePrint = ReceivePrint.Copy()
                .JobOffset = JobOffset
                .ControlPrintJobWhenCopying = ControlPrintJobWhenCopying
                .OutputTrayPriority = OutputTrayPriority.Copy()
                .FinisherWaring = FinisherWaring
                .PrintBlankPage = PrintBlankPage
                .BinSetting = BinSetting.Copy()
            End With

            Copy = objRet
        End Function

        ''' <summary>
        ''' オブジェクト値比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>
        ''' True = 一致, False = 不一致
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' Strings use String.Equals, which is ordinal and case-sensitive, so "On" and "on"
            ' differ; nested objects use their own Equals. A Nothing string on this side throws,
            ' one on objInfo's side gives False, and objInfo itself must not be Nothing.
            With objInfo
                '自動給紙トレイ選択
                If (Not (AutoTraySelect.Equals(.AutoTraySelect))) Then
                    Return (False)
                End If
                '給紙トレイ用紙サイズ不一致時
                If (Not (TrayUnmatch.Equals(.TrayUnmatch))) Then
                    Return (False)
                End If
                'リスト用紙設定(リストプリント,ファックスリストプリント用トレイ)
                If (Not (ListPrintTray.Equals(.ListPrintTray))) Then
                    Return (False)
                End If
                '受信プリント(外部受信(ＦＡＸ)日付印刷,外部受信（IPファクス）日付印刷,内部受信(インターネットFAX)日付印刷,กระดาษเหนือหนาเตือน)
                If (Not (ReceivePrint.Equals(.ReceivePrint))) Then
                    Return (False)
                End If
                'ジョブオフセット機能
                If (Not (JobOffset.Equals(.JobOffset))) Then
                    Return (False)
                End If
                'コピー中のプリントジョブの制御
                If (Not (ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying))) Then
                    Return (False)
                End If
                '排紙トレイ優先順位
                If (Not (OutputTrayPriority.Equals(.OutputTrayPriority))) Then
                    Return (False)
                End If
                'フィニッシャー警告画面
                If (Not (FinisherWaring.Equals(.FinisherWaring))) Then
                    Return (False)
                End If
                'ブランクページ印刷設定
                If (Not (PrintBlankPage.Equals(.PrintBlankPage))) Then
                    Return (False)
                End If
                'ビンセッティング設定
                If (Not (BinSetting.Equals(.BinSetting))) Then
                    Return (False)
                End If

            End With

            ' Reached only when all ten members matched.
            Return (True)
        End Function
    End Class
End Namespace
