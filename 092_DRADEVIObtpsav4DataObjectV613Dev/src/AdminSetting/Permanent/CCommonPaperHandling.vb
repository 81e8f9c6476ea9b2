' Stores the machine's common paper-handling administration settings as one object that XML
' serialization writes under the type name "CommonPaperHandling". Plain string properties hold raw
' setting values, and four nested parameter objects hold grouped settings: automatic tray
' selection, received-print, output tray priority and finisher bins. Copy builds a separate
' instance by copying every string and calling Copy on each nested object. Equals walks the same
' members in the same order and stops at the first difference. The Boolean
' IsManualTrayPCPrintOverwrite is left out of XML and translates the "On"/"Off" string into an
' on/off value for callers.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType("CommonPaperHandling")>
	Public Class CCommonPaperHandling
        ''' <summary>Enable</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Disable</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Backing field for ManualTrayPCPrintOverwrite. Unlike the other string settings, which
        ''' start empty, it starts as "On", so a new instance reports IsManualTrayPCPrintOverwrite =
        ''' True until it is changed.
        ''' </summary>
        Private myManualTrayPCPrintOverwrite As String = COMMON_ON

        ''' <summary>
        ''' 自動用紙トレイ選択
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoTraySelect As New AdminSetting.Permanent.Parameter.CAutoTraySelect
        ''' <summary>
        ''' 用紙トレイミスマッチ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayUnmatch As String = String.Empty
        ''' <summary>
        ''' リストプリント用トレイ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListPrintTray As String = String.Empty
        ''' <summary>
        ''' 受信印字
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceivePrint As New AdminSetting.Permanent.Parameter.CReceivePrint
        ''' <summary>
        ''' ジョブ毎オフセット排出
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobOffset As String = String.Empty
        ''' <summary>
        ''' コピー中のプリントジョブ制御
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControlPrintJobWhenCopying As String = String.Empty
        ''' <summary>
        ''' 排紙優先度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputTrayPriority As New AdminSetting.Permanent.Parameter.COutputTrayPriority
        ''' <summary>
        ''' フィニッシャー警告
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FinisherWaring As String = String.Empty
        ''' <summary>
        ''' 印刷データ無しの場合のCD/DVD印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintBlankPage As String = String.Empty
        ''' <summary>
        ''' フィニッシャービン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BinSetting As New AdminSetting.Permanent.Parameter.CBinSetting
        ''' <summary>
        ''' マニュアルトレイPC印刷オーバーライト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualTrayPCPrintOverwrite As String
            Get
                Return Me.myManualTrayPCPrintOverwrite
            End Get
            Set(ByVal value As String)
                ' Any string is stored unchecked. Only exactly "On" reads as True through
                ' IsManualTrayPCPrintOverwrite, so "on" or "ON" read as False.
                Me.myManualTrayPCPrintOverwrite = value
            End Set
        End Property

        ' ======================================================================================
        '　メソッド
        ' ======================================================================================
        ''' <summary>
        ''' コピー作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperHandling
            ' オブジェクト作成
            Dim objCopy As New CCommonPaperHandling

            ' コピー
            objCopy.AutoTraySelect = Me.AutoTraySelect.Copy
            ' Strings are immutable, so copying the reference gives the clone an independent
            ' value; only the nested objects need their own Copy calls.
            objCopy.TrayUnmatch = Me.TrayUnmatch
            objCopy.ListPrintTray = Me.ListPrintTray
            objCopy.ReceivePrint = Me.ReceivePrint.Copy
            objCopy.JobOffset = Me.JobOffset
            objCopy.ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
            objCopy.OutputTrayPriority = Me.OutputTrayPriority.Copy
            objCopy.FinisherWaring = Me.FinisherWaring
            objCopy.PrintBlankPage = Me.PrintBlankPage
            objCopy.BinSetting = Me.BinSetting.Copy
            ' Copies the backing field directly, which has the same effect as going through the
            ' property because its accessors do no conversion.
            objCopy.myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite

            ' 返却
            Return objCopy
        End Function


		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>一致しているか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
			Dim ret As Boolean
			Dim myObj As CCommonPaperHandling = objInfo

			' objInfo must not be Nothing, and neither side may hold Nothing in a compared member,
			' since each check calls Equals on that member. String comparisons here are ordinal
			' and case-sensitive, so "On" and "on" differ. Nested members are judged by their own
			' classes' Equals.
			If Me.AutoTraySelect.Equals(myObj.AutoTraySelect) = False Then
				ret = False
			ElseIf Me.TrayUnmatch.Equals(myObj.TrayUnmatch) = False Then
				ret = False
			ElseIf Me.ListPrintTray.Equals(myObj.ListPrintTray) = False Then
				ret = False
			ElseIf Me.ReceivePrint.Equals(myObj.ReceivePrint) = False Then
				ret = False
			ElseIf Me.JobOffset.Equals(myObj.JobOffset) = False Then
				ret = False
			ElseIf Me.ControlPrintJobWhenCopying.Equals(myObj.ControlPrintJobWhenCopying) = False Then
				ret = False
			ElseIf Me.OutputTrayPriority.Equals(myObj.OutputTrayPriority) = False Then
				ret = False
			ElseIf Me.FinisherWaring.Equals(myObj.FinisherWaring) = False Then
				ret = False
			ElseIf Me.PrintBlankPage.Equals(myObj.PrintBlankPage) = False Then
				ret = False
			ElseIf Me.BinSetting.Equals(myObj.BinSetting) = False Then
				ret = False
			ElseIf Me.myManualTrayPCPrintOverwrite.Equals(myObj.myManualTrayPCPrintOverwrite) = False Then
				ret = False
			Else
				myObj = Nothing
				ret = True
			End If

			Return ret
        End Function

        ' "ManualTrayPCPrintOverwrite"はEnabledをチェックして表示 ex) <chkIsManualTrayPCPrintOverwrite />
        <Xml.Serialization.XmlIgnore()>
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is rewritten to "Off" before
                ' the test. For example, with the setting "" the getter returns False and the
                ' stored value becomes "Off". A later Equals against an object still holding ""
                ' then returns False.
                If String.IsNullOrEmpty(Me.ManualTrayPCPrintOverwrite) Then Me.ManualTrayPCPrintOverwrite = COMMON_OFF
                ' This is an exact, case-sensitive match: "On" gives True, while "on" or any other
                ' text gives False and is kept as it is rather than normalized.
                If Me.ManualTrayPCPrintOverwrite.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so after setting through the Boolean
                ' view the string is exactly "On" or "Off".
                If value Then
                    Me.ManualTrayPCPrintOverwrite = COMMON_ON
                Else
                    Me.ManualTrayPCPrintOverwrite = COMMON_OFF
                End If
            End Set
        End Property

	End Class
End Namespace
