' Groups the paper-handling options: four nested setting objects (automatic tray selection,
' received-print output, output-tray priority and bins) and six plain strings. Copy builds a new
' instance, assigning the strings directly and passing each nested object through its own Copy.
' Equals compares the same ten values in the same order and stops at the first mismatch. The
' strings start empty and the nested objects are created at construction, so a new instance can be
' copied and compared straight away.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 双書－用紙処理の永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommonPaperHandling

        '****************************************************
        '属性プロパティ定義
        '****************************************************
        ''' <summary>用紙自動選択</summary>
        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal Value As Parameter.CAutoTraySelect)
                ' The setter accepts Nothing, but Copy and Equals call members on this object
                ' without a guard, so it must hold an object before either runs. The same applies
                ' to ReceivePrint, OutputTrayPriority and BinSetting.
                myAutoTraySelect = Value
            End Set
        End Property

        ''' <summary>小部数のミスマッチ禁止</summary>
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                ' Any text is stored as given. Equals calls String.Equals on this object's value,
                ' so the value must not be Nothing when Equals runs. The same applies to every
                ' string option here.
                myTrayUnmatch = Value
            End Set
        End Property

        ''' <summary>リストプリントトレイ</summary>
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal Value As String)
                myListPrintTray = Value
            End Set
        End Property

        ''' <summary>受信プリント出力トレイ unused</summary>
        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal Value As Parameter.CReceivePrint)
                myReceivePrint = Value
            End Set
        End Property

        ''' <summary>ジョブオフセット unused</summary>
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal Value As String)
                myJobOffset = Value
            End Set
        End Property

        ''' <summary>コピー中時のプリントジョブの検出 unused</summary>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                myControlPrintJobWhenCopying = Value
            End Set
        End Property

        ''' <summary>排紙先優先設定</summary>
        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal Value As Parameter.COutputTrayPriority)
                myOutputTrayPriority = Value
            End Set
        End Property

        ''' <summary>フィニッシャー排紙失敗時の警告 unused</summary>
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal Value As String)
                myFinisherWaring = Value
            End Set
        End Property

        ''' <summary>空白ページ印刷時の給紙 unused</summary>
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                myPrintBlankPage = Value
            End Set
        End Property

        ''' <summary>ビン設定</summary>
        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal Value As Parameter.CBinSetting)
                myBinSetting = Value
            End Set
        End Property

        '****************************************************
        'メンバー変数定義
        '****************************************************

        '>>>2006/12/06 ADD START Mantis0001369用紙自動選択
        Private myAutoTraySelect As New Parameter.CAutoTraySelect       '用紙自動選択
        '<<<2006/12/06 ADD E N D Mantis0001369用紙自動選択
        Private myTrayUnmatch As String = ""                            '小部数のミスマッチ禁止
        ''' <summary>
        ''' The string options start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on them on a new instance.
        ''' </summary>
        Private myListPrintTray As String = ""                          'リストプリントトレイ
        Private myReceivePrint As New Parameter.CReceivePrint           '受信プリント出力トレイ
        Private myJobOffset As String = ""                              'ジョブオフセット
        Private myControlPrintJobWhenCopying As String = ""             'コピー中時のプリントジョブの検出
        Private myOutputTrayPriority As New Parameter.COutputTrayPriority  '排紙先優先設定
        Private myFinisherWaring As String = ""                         'フィニッシャー排紙失敗時の警告
        Private myPrintBlankPage As String = ""                         '空白ページ印刷時の給紙
        Private myBinSetting As New Parameter.CBinSetting               'ビン設定

        '****************************************************
        'メソッド定義
        '****************************************************

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' Strings are immutable, so assigning their references gives the copy equal values
            ' that later assignments on either object do not disturb. The four nested objects go
            ' through their own Copy methods instead of being assigned by reference.
            Dim th As New CCommonPaperHandling
            With th
                .AutoTraySelect = AutoTraySelect.Copy
                .TrayUnmatch = TrayUnmatch
                .ListPrintTray = ListPrintTray
                .ReceivePrint = ReceivePrint.Copy
                .JobOffset = JobOffset
                .ControlPrintJobWhenCopying = ControlPrintJobWhenCopying
                .OutputTrayPriority = OutputTrayPriority.Copy
                .FinisherWaring = FinisherWaring
                .PrintBlankPage = PrintBlankPage
                .BinSetting = BinSetting.Copy
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' Checks the ten values in a fixed order and returns False at the first difference.
            ' For example, two instances that differ only in TrayUnmatch fail on the second check
            ' and the rest are never examined. String comparison is ordinal and case-sensitive.
            ' objInfo must not be Nothing, since its members are read directly.
            With objInfo
                ' The nested settings are judged by their own Equals methods. The same holds for
                ' ReceivePrint, OutputTrayPriority and BinSetting below.
                If AutoTraySelect.Equals(.AutoTraySelect) = False Then Return False
                If TrayUnmatch.Equals(.TrayUnmatch) = False Then Return False
                If ListPrintTray.Equals(.ListPrintTray) = False Then Return False
                If ReceivePrint.Equals(.ReceivePrint) = False Then Return False
                If JobOffset.Equals(.JobOffset) = False Then Return False
                If ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then Return False
                If OutputTrayPriority.Equals(.OutputTrayPriority) = False Then Return False
                If FinisherWaring.Equals(.FinisherWaring) = False Then Return False
                If PrintBlankPage.Equals(.PrintBlankPage) = False Then Return False
                If BinSetting.Equals(.BinSetting) = False Then Return False
            End With
            ' Reached only when all ten values match.
            Return True
        End Function

    End Class


End Namespace
