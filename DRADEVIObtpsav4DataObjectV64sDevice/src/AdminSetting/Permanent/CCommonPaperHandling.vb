' Stores the common paper-handling settings: six option strings, four nested setting objects and a
' manual-tray PC print override string, serialized under the XML type name CommonPaperHandling.
' Every field has an inline initializer, so the empty constructor already yields a complete
' object. Copy rebuilds all eleven members, taking nested objects from their own Copy methods, and
' Equals compares the same eleven in the same order. IsManualTrayPCPrintOverwrite is a Boolean
' view over the override string, excluded from XML, that writes back only "On" or "Off".
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' 用紙取扱い設定関連項目を格納するクラス
''' </summary>
''' <remarks></remarks>
<XmlType("CommonPaperHandling")> _
Public Class CCommonPaperHandling

#Region "Property"

    ''' <summary>
    ''' 自動トレイ選択
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AutoTraySelect() As Parameter.CAutoTraySelect
        Get
            Return MyAutoTraySelect
        End Get
        Set(ByVal value As Parameter.CAutoTraySelect)
            MyAutoTraySelect = value
        End Set
    End Property
    ''' <summary>
    ''' The nested objects start as new instances, so Copy and Equals can call into them until a
    ''' setter receives Nothing.
    ''' </summary>
    Private MyAutoTraySelect As New Parameter.CAutoTraySelect

    ''' <summary>
    ''' トレイ不一致
    ''' </summary>
    ''' <value>Enable|Disable|WarningDisplay</value>
    ''' <returns>Enable|Disable|WarningDisplay</returns>
    ''' <remarks></remarks>
    Public Property TrayUnmatch() As String
        Get
            ' The string setters store any text as given. None is checked against the values
            ' listed in the summaries.
            Return MyTrayUnmatch
        End Get
        Set(ByVal value As String)
            MyTrayUnmatch = value
        End Set
    End Property
    ''' <summary>
    ''' The string options start as "", not Nothing, because Equals calls Equals on this instance's
    ''' value.
    ''' </summary>
    Private MyTrayUnmatch As String = ""

    ''' <summary>
    ''' リスト出力用紙トレイ
    ''' </summary>
    ''' <value>Tray1|Tray2|Tray3|Tray4|FixedTray|LCT1|LCT2|LCT3|LCT4</value>
    ''' <returns>Tray1|Tray2|Tray3|Tray4|FixedTray|LCT1|LCT2|LCT3|LCT4</returns>
    ''' <remarks></remarks>
    Public Property ListPrintTray() As String
        Get
            Return MyListPrintTray
        End Get
        Set(ByVal value As String)
            MyListPrintTray = value
        End Set
    End Property
    Private MyListPrintTray As String = ""

    ''' <summary>
    ''' 受信プリント
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReceivePrint() As Parameter.CReceivePrint
        Get
            Return MyReceivePrint
        End Get
        Set(ByVal value As Parameter.CReceivePrint)
            MyReceivePrint = value
        End Set
    End Property
    Private MyReceivePrint As New Parameter.CReceivePrint

    ''' <summary>
    ''' ジョブオフセット
    ''' </summary>
    ''' <value>SaveTray|Always</value>
    ''' <returns>SaveTray|Always</returns>
    ''' <remarks></remarks>
    Public Property JobOffset() As String
        Get
            Return MyJobOffset
        End Get
        Set(ByVal value As String)
            MyJobOffset = value
        End Set
    End Property
    Private MyJobOffset As String = ""

    ''' <summary>
    ''' コピー中のプリント動作制御
    ''' </summary>
    ''' <value>Wait|Prioritize|Interrupt</value>
    ''' <returns>Wait|Prioritize|Interrupt</returns>
    ''' <remarks></remarks>
    Public Property ControlPrintJobWhenCopying() As String
        Get
            Return MyControlPrintJobWhenCopying
        End Get
        Set(ByVal value As String)
            MyControlPrintJobWhenCopying = value
        End Set
    End Property
    Private MyControlPrintJobWhenCopying As String = ""

    ''' <summary>
    ''' 排出トレイ優先設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
        Get
            Return MyOutputTrayPriority
        End Get
        Set(ByVal value As Parameter.COutputTrayPriority)
            MyOutputTrayPriority = value
        End Set
    End Property
    Private MyOutputTrayPriority As New Parameter.COutputTrayPriority

    ''' <summary>
    ''' フィニッシャー警告
    ''' </summary>
    ''' <value>Enable|Disable</value>
    ''' <returns>Enable|Disable</returns>
    ''' <remarks></remarks>
    Public Property FinisherWaring() As String
        Get
            Return MyFinisherWaring
        End Get
        Set(ByVal value As String)
            MyFinisherWaring = value
        End Set
    End Property
    Private MyFinisherWaring As String = ""

    ''' <summary>
    ''' 印刷禁止ページ
    ''' </summary>
    ''' <value>PrintOn|PrintOff</value>
    ''' <returns>PrintOn|PrintOff</returns>
    ''' <remarks></remarks>
    Public Property PrintBlankPage() As String
        Get
            Return MyPrintBlankPage
        End Get
        Set(ByVal value As String)
            MyPrintBlankPage = value
        End Set
    End Property
    Private MyPrintBlankPage As String = ""

    ''' <summary>
    ''' ビン設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BinSetting() As Parameter.CBinSetting
        Get
            Return MyBinSetting
        End Get
        Set(ByVal value As Parameter.CBinSetting)
            MyBinSetting = value
        End Set
    End Property
    Private MyBinSetting As New Parameter.CBinSetting

    ''' <summary>
    ''' 手差し用紙トレイPC印刷優先設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ManualTrayPCPrintOverwrite() As String
        Get
            Return myManualTrayPCPrintOverwrite
        End Get
        Set(ByVal value As String)
            myManualTrayPCPrintOverwrite = value
        End Set
    End Property
    ''' <summary>
    ''' The default is "On" through COMMON_ON. That constant is declared at the end of the class,
    ''' and VB allows a Const to be used before its declaration.
    ''' </summary>
    Private myManualTrayPCPrintOverwrite As String = COMMON_ON

#End Region 'Property

#Region "Construct"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

#End Region 'Construct

#Region "Method"

    ''' <summary>
    ''' 項目をコピーする
    ''' </summary>
    ''' <returns>コピーしたObject</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonPaperHandling
        ' Every initializer value of the new instance is overwritten below.
        Dim newObj As New CCommonPaperHandling

        With newObj
            ' AutoTraySelect, ReceivePrint, OutputTrayPriority and BinSetting take what their own
            ' Copy methods return. Strings are assigned directly, because they cannot be changed
            ' in place.
            .AutoTraySelect = Me.AutoTraySelect.Copy
            .TrayUnmatch = Me.TrayUnmatch
            .ListPrintTray = Me.ListPrintTray
            .ReceivePrint = Me.ReceivePrint.Copy
            .JobOffset = Me.JobOffset
            .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
            .OutputTrayPriority = Me.OutputTrayPriority.Copy
            .FinisherWaring = Me.FinisherWaring
            .PrintBlankPage = Me.PrintBlankPage
            .BinSetting = Me.BinSetting.Copy
            ' The private field is set directly, not through the property. Both paths store the
            ' same value, since the setter does no conversion.
            .myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' Objectの情報を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するObject</param>
    ''' <returns>同じ場合True、異なる場合False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

        ' objInfo must not be Nothing. Each string comparison is ordinal and case-sensitive, and
        ' the first differing member returns False.
        With objInfo

            ' The nested members are compared through their own typed Equals methods, whose rules
            ' are decided in those classes.
            If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then
                Return False
            End If

            If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then
                Return False
            End If

            If Me.ListPrintTray.Equals(.ListPrintTray) = False Then
                Return False
            End If

            If Me.ReceivePrint.Equals(.ReceivePrint) = False Then
                Return False
            End If

            If Me.JobOffset.Equals(.JobOffset) = False Then
                Return False
            End If

            If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then
                Return False
            End If

            If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then
                Return False
            End If

            If Me.FinisherWaring.Equals(.FinisherWaring) = False Then
                Return False
            End If

            If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then
                Return False
            End If

            If Me.BinSetting.Equals(.BinSetting) = False Then
                Return False
            End If

            ' The raw field is compared, so "" and "Off" differ here even though
            ' IsManualTrayPCPrintOverwrite reads both as False.
            If Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) = False Then
                Return False
            End If
        End With

        ' This is reached only when all eleven members matched.
        Return True
    End Function

#End Region 'Method

#Region "CheckMethod"

    ''' <summary>
    ''' 手差し用紙トレイPC印刷優先設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsManualTrayPCPrintOverwrite() As Boolean
        Get
            ' Reading the property rewrites a Nothing or empty field to "Off" in place, so a Get
            ' can change what Equals and ManualTrayPCPrintOverwrite see later. Example: a field of
            ' "" becomes "Off" and the Get returns False.
            If String.IsNullOrEmpty(Me.myManualTrayPCPrintOverwrite) = True Then
                Me.myManualTrayPCPrintOverwrite = COMMON_OFF
            End If

            ' Only the exact string "On" gives True. "on" or any other text gives False and is
            ' left unchanged.
            If Me.myManualTrayPCPrintOverwrite.Equals(COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' After a Boolean set, the string property holds one of the two constants below.
            If value = True Then
                Me.myManualTrayPCPrintOverwrite = COMMON_ON
            Else
                Me.myManualTrayPCPrintOverwrite = COMMON_OFF
            End If
        End Set
    End Property

#End Region 'CheckMethod

#Region "Const"

    ''' <summary>
    ''' These are the canonical values written by IsManualTrayPCPrintOverwrite, and COMMON_ON is the
    ''' field default.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region 'Const

End Class

End Namespace
