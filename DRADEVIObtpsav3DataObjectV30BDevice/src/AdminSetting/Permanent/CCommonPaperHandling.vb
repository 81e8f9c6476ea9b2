' Holds the shared paper-handling settings: six text values and four nested setting objects
' (AutoTraySelect, ReceivePrint, OutputTrayPriority, BinSetting), each starting as an empty string
' or a new instance. XmlSerializer reads and writes them through the public properties in the XML
' namespace given below. Copy builds a new instance, assigning the strings directly and filling
' the four nested members from their own Copy methods. Equals walks the same ten members in
' declaration order and returns False at the first one that differs, so the nested classes' Equals
' rules decide part of the result.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

' V4機種のAdminSetting Permanentをあつかうクラス
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XML element names follow the property names, including FinisherWaring as spelled, so
    ''' renaming any property stops it reading XML written earlier.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CCommonPaperHandling
        ''' <summary>
        ''' AutoTraySelectを保持するプロパティ
        ''' </summary>
        Private myAutoTraySelect As Parameter.CAutoTraySelect = New Parameter.CAutoTraySelect()
        ''' <summary>
        ''' The nested objects start as fresh instances so that Copy and Equals can call into them
        ''' on a new object; assigning Nothing to any of the four makes both methods throw.
        ''' </summary>
        Public Property AutoTraySelect() As Parameter.CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal Value As Parameter.CAutoTraySelect)
                myAutoTraySelect = Value
            End Set
        End Property
        ''' <summary>
        ''' ペーパーオートセレクト時、用紙不適合の時の処置を保持するプロパティ
        ''' </summary>
        Private myTrayUnmatch As String = ""
        ''' <summary>
        ''' Every text setting starts as an empty string, and Equals compares them ordinally and
        ''' case-sensitively, so "On" and "on" count as different.
        ''' </summary>
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal Value As String)
                myTrayUnmatch = Value
            End Set
        End Property
        ''' <summary>
        ''' 印刷リストプリント時の給紙を保持するプロパティ
        ''' </summary>
        Private myListPrintTray As String = ""
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal Value As String)
                myListPrintTray = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信紙設定を保持するプロパティ
        ''' </summary>
        Private myReceivePrint As Parameter.CReceivePrint = New Parameter.CReceivePrint()
        Public Property ReceivePrint() As Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal Value As Parameter.CReceivePrint)
                myReceivePrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Job単位でオフセットをかけるを保持するプロパティ
        ''' </summary>
        Private myJobOffset As String = ""
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal Value As String)
                myJobOffset = Value
            End Set
        End Property
        ''' <summary>
        ''' コピージョブ中の印刷ジョブを保持するプロパティ
        ''' </summary>
        Private myControlPrintJobWhenCopying As String = ""
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal Value As String)
                myControlPrintJobWhenCopying = Value
            End Set
        End Property

        ''' <summary>
        ''' 出力トレイ優先設定を保持するプロパティ
        ''' </summary>
        Private myOutputTrayPriority As Parameter.COutputTrayPriority = New Parameter.COutputTrayPriority()
        Public Property OutputTrayPriority() As Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal Value As Parameter.COutputTrayPriority)
                myOutputTrayPriority = Value
            End Set
        End Property

        ''' <summary>
        ''' フィニッシャー/中綴じユニット警告を保持するプロパティ
        ''' </summary>
        Private myFinisherWaring As String = ""
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal Value As String)
                myFinisherWaring = Value
            End Set
        End Property
        ''' <summary>
        ''' 白紙部印刷を保持するプロパティ
        ''' </summary>
        Private myPrintBlankPage As String = ""
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal Value As String)
                myPrintBlankPage = Value
            End Set
        End Property
        ''' <summary>
        ''' RepOT bin設定を保持するプロパティ
        ''' </summary>
        Private myBinSetting As Parameter.CBinSetting = New Parameter.CBinSetting()
        Public Property BinSetting() As Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal Value As Parameter.CBinSetting)
                myBinSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CCommonPaperHandling</returns>
        Public Function Copy() As CCommonPaperHandling
            ' The strings are shared by reference, which is enough because they are immutable,
            ' while each nested member gets a separate object from its own Copy.
            Dim v As CCommonPaperHandling = New CCommonPaperHandling()
            With v
                .AutoTraySelect = AutoTraySelect.Copy()
                .TrayUnmatch = TrayUnmatch
                .ListPrintTray = ListPrintTray
                .ReceivePrint = ReceivePrint.Copy()
                .JobOffset = JobOffset
                .ControlPrintJobWhenCopying = ControlPrintJobWhenCopying
                .OutputTrayPriority = OutputTrayPriority.Copy()
                .FinisherWaring = FinisherWaring
                .PrintBlankPage = PrintBlankPage
                ' Visual Basic allows calling Copy without parentheses, so this still invokes
                ' BinSetting.Copy and stores its result, not the original object.
                .BinSetting = BinSetting.Copy
            End With
            Return v
        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

            ' objInfo must not be Nothing, and neither may any member on this side, since each
            ' member's Equals is called on this instance's value.
            With objInfo
                ' The first mismatch returns at once; for example, a different AutoTraySelect ends
                ' the check before any string is compared.
                If Not (Me.AutoTraySelect.Equals(.AutoTraySelect)) Then Return False 'ペーパーオートセレクト
                If Not (Me.TrayUnmatch.Equals(.TrayUnmatch)) Then Return False 'ペーパーオートセレクト時、用紙不適合の時の処置
                If Not (Me.ListPrintTray.Equals(.ListPrintTray)) Then Return False '印刷リストプリント時の給紙
                If Not (Me.ReceivePrint.Equals(.ReceivePrint)) Then Return False '受信紙設定
                If Not (Me.JobOffset.Equals(.JobOffset)) Then Return False 'Job単位でオフセットをかける
                If Not (Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying)) Then Return False 'コピージョブ中の印刷ジョブ
                If Not (Me.OutputTrayPriority.Equals(.OutputTrayPriority)) Then Return False '出力トレイ優先設定
                If Not (Me.FinisherWaring.Equals(.FinisherWaring)) Then Return False 'フィニッシャー/中綴じユニット警告
                If Not (Me.PrintBlankPage.Equals(.PrintBlankPage)) Then Return False '白紙部印刷
                ' BinSetting is compared last, through its own Equals, so two objects that agree
                ' on every other member can still differ here.
                If Not Me.BinSetting.Equals(.BinSetting) Then Return False 'Repot Bin設定
            End With

            ' Reached only when all ten members matched.
            Return True

        End Function

    End Class
End Namespace
