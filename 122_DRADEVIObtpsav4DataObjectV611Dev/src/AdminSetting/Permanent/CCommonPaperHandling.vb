' Holds the administrator paper-handling settings as a mutable data object with four nested
' parameter objects and seven string values, plus a Boolean view over one of the strings. Copy
' builds a new instance and fills it member by member. It duplicates the nested objects through
' their own Copy and assigns the immutable strings directly. Equals walks the same members in the
' same order and stops at the first mismatch. The XmlType and XmlIgnore attributes shape what
' XmlSerializer sees, so only the string form of the manual-tray flag is written. A member added
' here must also be added to Copy and Equals.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses CommonPaperHandling as the XML type name instead of the class name, so
    ''' renaming the class does not change the serialized form.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CommonPaperHandling")> _
    Public Class CCommonPaperHandling

#Region "member variable"

        ''' <summary>
        ''' The nested parameter objects are created eagerly, so Copy and Equals call into them
        ''' without a Nothing check; they rely on a setter never assigning Nothing.
        ''' </summary>
        Dim myAutoTraySelect As New Parameter.CAutoTraySelect                 '自動用紙選択
        ''' <summary>
        ''' String settings start as empty strings rather than Nothing, which lets Equals call
        ''' String.Equals on them directly.
        ''' </summary>
        Dim myTrayUnmatch As String = ""                                      '自動トレイ切り替え：用紙サイズが異なる場合
        Dim myListPrintTray As String = ""                                    'リスト印刷用紙トレイ/SIZE AREAに含まれる給紙トレイ
        Dim myReceivePrint As New Parameter.CReceivePrint                     'プリンタ受信印刷
        Dim myJobOffset As String = ""                                        'ジョブオフセット
        Dim myControlPrintJobWhenCopying As String = ""                       'コピー中のプリントジョブ制御
        Dim myOutputTrayPriority As New Parameter.COutputTrayPriority         '排紙トレイの優先方法
        Dim myFinisherWaring As String = ""                                   'フィニッシャーエラー時動作の優先設定
        Dim myPrintBlankPage As String = ""                                   '白紙ページの印刷
        Dim myBinSetting As New Parameter.CBinSetting                         'ビン設定
        ''' <summary>
        ''' Unlike the other strings, this flag starts as On. The constant it uses is declared
        ''' below, which VB allows for class-level constants.
        ''' </summary>
        Dim myManualTrayPCPrintOverwrite As String = COMMON_ON               '手差しトレイからのPC印刷の上書き許可

        ''' <summary>
        ''' These are the canonical spellings written by IsManualTrayPCPrintOverwrite, and the
        ''' getter accepts only the exact, case-sensitive On.
        ''' </summary>
        Public Const COMMON_ON = "On"
        Public Const COMMON_OFF = "Off"
#End Region

#Region "property"


        '自動用紙選択
        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                Return Me.myAutoTraySelect
            End Get
            Set(ByVal Value As Parameter.CAutoTraySelect)
                Me.myAutoTraySelect = Value
            End Set
        End Property

        '自動トレイ切り替え：用紙サイズが異なる場合
        Public Property TrayUnmatch() As String
            Get
                Return Me.myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                Me.myTrayUnmatch = Value
            End Set
        End Property

        'リスト印刷用紙トレイ/SIZE AREAに含まれる給紙トレイ
        Public Property ListPrintTray() As String
            Get
                Return Me.myListPrintTray
            End Get
            Set(ByVal Value As String)
                Me.myListPrintTray = Value
            End Set
        End Property

        'プリンタ受信印刷
        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return Me.myReceivePrint
            End Get
            Set(ByVal Value As Parameter.CReceivePrint)
                Me.myReceivePrint = Value
            End Set
        End Property

        'ジョブオフセット
        Public Property JobOffset() As String
            Get
                Return Me.myJobOffset
            End Get
            Set(ByVal Value As String)
                Me.myJobOffset = Value
            End Set
        End Property

        'コピー中のプリントジョブ制御
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return Me.myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                Me.myControlPrintJobWhenCopying = Value
            End Set
        End Property

        '排紙トレイの優先方法
        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return Me.myOutputTrayPriority
            End Get
            Set(ByVal Value As Parameter.COutputTrayPriority)
                Me.myOutputTrayPriority = Value
            End Set
        End Property

        'フィニッシャーエラー時動作の優先設定
        Public Property FinisherWaring() As String
            Get
                Return Me.myFinisherWaring
            End Get
            Set(ByVal Value As String)
                Me.myFinisherWaring = Value
            End Set
        End Property

        '白紙ページの印刷
        Public Property PrintBlankPage() As String
            Get
                Return Me.myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                Me.myPrintBlankPage = Value
            End Set
        End Property

        'ビン設定
        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return Me.myBinSetting
            End Get
            Set(ByVal Value As Parameter.CBinSetting)
                Me.myBinSetting = Value
            End Set
        End Property

        '手差しトレイからのPC印刷の上書き許可
        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                Return Me.myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal Value As String)
                Me.myManualTrayPCPrintOverwrite = Value
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of ManualTrayPCPrintOverwrite. XmlIgnore keeps XmlSerializer from writing
        ''' the flag twice, so only the string form is persisted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is rewritten to Off in the
                ' field, so a later Equals against an instance still holding an empty string
                ' reports a difference.
                If String.IsNullOrEmpty(myManualTrayPCPrintOverwrite) Then
                    myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_OFF
                End If
                ' Ordinal, case-sensitive match: On gives True, while on, ON or any other text
                ' gives False.
                If myManualTrayPCPrintOverwrite.Equals(CCommonPaperHandling.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores one of the two constants, replacing whatever text was there.
                If value = True Then
                    myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_ON
                Else
                    myManualTrayPCPrintOverwrite = CCommonPaperHandling.COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Constructor"
        'コンストラクタ
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "functions"
        '機能：コピーする
        '引数：なし
        '戻値：コピー結果
        Public Function Copy() As CCommonPaperHandling
            Dim tmp As New CCommonPaperHandling

            With tmp
                ' Nested settings go through their own Copy rather than sharing the reference held
                ' here.
                .AutoTraySelect = Me.AutoTraySelect.Copy()

                ' Strings are immutable, so assigning the same reference is enough.
                .TrayUnmatch = Me.TrayUnmatch

                .ListPrintTray = Me.ListPrintTray

                .ReceivePrint = Me.ReceivePrint.Copy()

                .JobOffset = Me.JobOffset

                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying

                .OutputTrayPriority = Me.OutputTrayPriority.Copy()

                .FinisherWaring = Me.FinisherWaring

                .PrintBlankPage = Me.PrintBlankPage

                .BinSetting = Me.BinSetting.Copy()
                ' Copied straight from the private field, so the value carries over exactly,
                ' including an empty or Nothing value.
                .myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite

            End With
            ' Assigning to the function name sets the return value; clearing tmp afterwards only
            ' drops the local reference and leaves the returned object intact.
            Copy = tmp
            tmp = Nothing
        End Function

        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' objInfo must not be Nothing, because the first member access on it raises
            ' NullReferenceException. Overloads adds a typed overload, so a call through an
            ' Object-typed reference still reaches Object.Equals and its reference comparison.
            With objInfo
                If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return False
                ' String members use String.Equals, which is ordinal and case-sensitive, so On and
                ' on count as different.
                If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
                If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
                If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return False
                If Not Me.JobOffset.Equals(.JobOffset) Then Return False
                If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
                If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
                If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
                If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False

                ' Compares the raw field: Nothing on this side throws, and an empty string differs
                ' from Off even though both read as False through IsManualTrayPCPrintOverwrite.
                If Not Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) Then Return False
            End With
            ' Reached only when every member matched.
            Return True

        End Function


#End Region


    End Class
End Namespace
