' Holds the shared paper-handling settings as an XML-serializable object: six free-text strings,
' four nested setting objects and one On/Off string for manual-tray PC print priority. Callers
' read and write values through pass-through properties. Copy produces an independent duplicate
' and the typed Equals detects changes; both walk the same eleven fields in the same order. The
' Boolean view IsManualTrayPCPrintOverwrite is kept out of the XML and maps onto the stored
' string, so the XML carries only the text form. Nested objects are duplicated and compared
' through their own Copy and Equals methods.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 用紙共通設定
    ''' </summary>
    ''' <remarks>用紙共通設定</remarks>
    <XmlType("CommonPaperHandling")> _
    Public Class CCommonPaperHandling

#Region "定数(Common値)"
        ''' <summary>
        ''' These are the only two values the Boolean view writes. The stored field can still hold
        ''' other text, because ManualTrayPCPrintOverwrite, or an XmlSerializer setting that public
        ''' property, stores whatever it is given.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "メンバー変数定義"
        ''' <summary>
        '''　オートトレイ選択
        ''' </summary>
        Private myAutoTraySelect As New CAutoTraySelect

        ''' <summary>
        ''' トレイ不一致時
        ''' </summary>
        Private myTrayUnmatch As String = ""

        ''' <summary>
        ''' 一覧印刷トレイ
        ''' </summary>
        Private myListPrintTray As String = ""

        ''' <summary>
        ''' 受信印刷
        ''' </summary>
        Private myReceivePrint As New CReceivePrint

        ''' <summary>
        ''' ジョブ間オフセット
        ''' </summary>
        Private myJobOffset As String = ""

        ''' <summary>
        ''' コピー時印刷Job制御
        ''' </summary>
        Private myControlPrintJobWhenCopying As String = ""

        ''' <summary>
        ''' 優先出力トレイ設定
        '''  </summary>
        Private myOutputTrayPriority As New COutputTrayPriority

        ''' <summary>
        ''' フィニッシャー印刷警告
        ''' </summary>
        Private myFinisherWaring As String = ""

        ''' <summary>
        ''' ブランク用紙印刷 
        ''' </summary>
        Private myPrintBlankPage As String = ""

        ''' <summary>
        ''' ビン設定
        '''  </summary>
        Private myBinSetting As New CBinSetting

        ''' <summary>
        ''' 手差しトレイのPC印刷優先
        '''  </summary>
        Private myManualTrayPCPrintOverwrite As String = COMMON_ON

#End Region

#Region "プロパティ"
        ''' <summary>
        '''　オートトレイ選択
        ''' </summary>
        Public Property AutoTraySelect() As CAutoTraySelect
            Get
                ' Returns the held instance itself, so edits made through it change this object;
                ' use Copy for a detached duplicate.
                Return myAutoTraySelect
            End Get
            Set(value As CAutoTraySelect)
                ' Stores the reference as given. Copy and Equals call methods on this value, so it
                ' must not be Nothing when they run.
                myAutoTraySelect = value
            End Set
        End Property

        ''' <summary>
        ''' トレイ不一致時
        ''' </summary>
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(value As String)
                ' No validation: any text, including Nothing, is stored, and Equals later compares
                ' it case-sensitively.
                myTrayUnmatch = value
            End Set
        End Property

        ''' <summary>
        ''' 一覧印刷トレイ
        ''' </summary>
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(value As String)
                myListPrintTray = value
            End Set
        End Property

        ''' <summary>
        ''' 受信印刷
        ''' </summary>
        Public Property ReceivePrint() As CReceivePrint
            Get
                ' Like the other nested settings, the live object is handed out, not a copy.
                Return myReceivePrint
            End Get
            Set(value As CReceivePrint)
                myReceivePrint = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブ間オフセット
        ''' </summary>
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(value As String)
                myJobOffset = value
            End Set
        End Property

        ''' <summary>
        ''' コピー時印刷Job制御
        ''' </summary>
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        ''' <summary>
        ''' 優先出力トレイ設定
        '''  </summary>
        Public Property OutputTrayPriority() As COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(value As COutputTrayPriority)
                ' Replacing the object swaps the whole priority setting at once; the previous
                ' instance is no longer referenced here.
                myOutputTrayPriority = value
            End Set
        End Property

        ''' <summary>
        ''' フィニッシャー印刷警告
        ''' </summary>
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(value As String)
                myFinisherWaring = value
            End Set
        End Property

        ''' <summary>
        ''' ブランク用紙印刷 
        ''' </summary>
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(value As String)
                myPrintBlankPage = value
            End Set
        End Property

        ''' <summary>
        ''' ビン設定
        '''  </summary>
        Public Property BinSetting() As CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(value As CBinSetting)
                ' Same rule as the other nested setters: Copy and Equals dereference this value.
                myBinSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 手差しトレイのPC印刷優先
        '''  </summary>
        Public Property ManualTrayPCPrintOverwrite() As String
            Get
                ' A new instance starts with "On" here, while the other strings start empty.
                Return myManualTrayPCPrintOverwrite
            End Get
            Set(value As String)
                ' Bypasses the Boolean view, so values other than "On" or "Off" can be stored;
                ' IsManualTrayPCPrintOverwrite then reports anything but exactly "On" as False.
                myManualTrayPCPrintOverwrite = value
            End Set
        End Property

#End Region

#Region "公開メソッド"

        ''' <summary>
        ''' コピーの作成を行います
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' Builds a fresh instance and then overwrites all eleven fields, so none of the
            ' constructor defaults survive into the result. Strings are assigned directly because
            ' .NET strings are immutable; the four nested objects come from their own Copy calls.
            Dim obj As New CCommonPaperHandling
            With obj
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
                ' Copies the backing field directly instead of going through
                ' IsManualTrayPCPrintOverwrite, so an empty or unusual value is kept verbatim
                ' rather than normalized to "Off".
                .myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
            End With
            Return obj
            obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            ' Checks fields in declaration order and returns False at the first mismatch. objInfo
            ' must not be Nothing, and neither may this object's members, because each check calls
            ' Equals on them. If only the other side's string is Nothing, that check simply
            ' returns False.
            With objInfo
                If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "on" and "On" count as different
                ' here.
                If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then Return False
                If Me.ListPrintTray.Equals(.ListPrintTray) = False Then Return False
                If Me.ReceivePrint.Equals(.ReceivePrint) = False Then Return False
                If Me.JobOffset.Equals(.JobOffset) = False Then Return False
                If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then Return False
                If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then Return False

                If Me.FinisherWaring.Equals(.FinisherWaring) = False Then Return False
                If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then Return False
                If Me.BinSetting.Equals(.BinSetting) = False Then Return False
                ' Compares the raw stored text, so "" and "Off" differ here even though
                ' IsManualTrayPCPrintOverwrite reports both as False.
                If Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) = False Then Return False
            End With
            ' Reached only when all eleven fields matched.
            Return True
        End Function
#End Region

#Region "非公開(参照専用)プロパティ"
        ''' <summary>
        ''' 用紙共通設定-手差しトレイのPC印刷優先
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Side effect: reading this property rewrites a Nothing or empty field to "Off",
                ' so a later Equals, Copy or serialization sees "Off". Example: set
                ' ManualTrayPCPrintOverwrite to "", read this property and get False;
                ' ManualTrayPCPrintOverwrite now returns "Off".
                If String.IsNullOrEmpty(Me.myManualTrayPCPrintOverwrite) = True Then
                    Me.myManualTrayPCPrintOverwrite = COMMON_OFF
                End If

                ' Case-sensitive match: only exactly "On" gives True, while "ON" or "on" gives
                ' False.
                If Me.myManualTrayPCPrintOverwrite.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter stores one of the two constants only, which puts the canonical text
                ' into the XML.
                If value = True Then
                    Me.myManualTrayPCPrintOverwrite = COMMON_ON
                Else
                    Me.myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
