' Holds the permanent common paper-handling settings as seven strings and four nested setting
' objects, with XmlType naming its serialized type CommonPaperHandling. Callers read and write
' values through plain properties. Copy builds a new instance field by field and hands each nested
' object to its own Copy. Equals walks the same fields in the same order and stops at the first
' difference. The manual-tray flag is kept as the string "On" or "Off" and is also shown as a
' Boolean through IsManualTrayPCPrintOverwrite, which XML serialization skips, so only the string
' form is written.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	<System.Xml.Serialization.XmlType("CommonPaperHandling")> _
	Public Class CCommonPaperHandling
		''' <summary>自動給紙元選択</summary>		
		Private myAutoTraySelect As New CAutoTraySelect
		''' <summary>サイズ・向き不一致時設定 Trayを選択し、原稿が排出された後実行モード 指定した用紙が無い状態でジョブを実行した場合の</summary>
		Private myTrayUnmatch As String = ""
		''' <summary>
		''' Like the other plain string fields here, this starts empty rather than Nothing. The
		''' setter stores any text without checking it. Equals calls Equals on these strings
		''' directly, so they must stay non-Nothing.
		''' </summary>
		Private myListPrintTray As String = ""
		Private myReceivePrint As New CReceivePrint
		Private myJobOffset As String = ""
		Private myControlPrintJobWhenCopying As String = ""
		''' <summary>排紙先優先度</summary>		
		Private myOutputTrayPriority As New COutputTrayPriority
		Private myFinisherWaring As String = ""
		Private myPrintBlankPage As String = ""
		''' <summary>識別コード指定が"数字"の場合の事前に任意の番号を指定</summary>		
		Private myBinSetting As New Parameter.CBinSetting
		''' <summary>印刷設定が自動の場合に手差しからの印刷をMFP操作優先</summary>		
		Private myManualTrayPCPrintOverwrite As String = COMMON_ON
		''' <summary>
		''' COMMON_ON and COMMON_OFF are the only values IsManualTrayPCPrintOverwrite writes. The
		''' manual-tray field above starts as COMMON_ON, which it may use because constants can be
		''' referenced before their declaration, so a new instance reports True until told
		''' otherwise.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>自動給紙元選択</summary>
		Public Property AutoTraySelect() As CAutoTraySelect
			Get
				Return myAutoTraySelect
			End Get
			Set(ByVal value As CAutoTraySelect)
				myAutoTraySelect = value
			End Set
		End Property
		''' <summary>サイズ・向き不一致時設定 Trayを選択し、原稿が排出された後実行モード 指定した用紙が無い状態でジョブを実行した場合の</summary>
		Public Property TrayUnmatch() As String
			Get
				Return myTrayUnmatch
			End Get
			Set(ByVal value As String)
				myTrayUnmatch = value
			End Set
		End Property
		Public Property ListPrintTray() As String
			Get
				Return myListPrintTray
			End Get
			Set(ByVal value As String)
				myListPrintTray = value
			End Set
		End Property
		Public Property ReceivePrint() As CReceivePrint
			Get
				Return myReceivePrint
			End Get
			Set(ByVal value As CReceivePrint)
				myReceivePrint = value
			End Set
		End Property
		Public Property JobOffset() As String
			Get
				Return myJobOffset
			End Get
			Set(ByVal value As String)
				myJobOffset = value
			End Set
		End Property
		Public Property ControlPrintJobWhenCopying() As String
			Get
				Return myControlPrintJobWhenCopying
			End Get
			Set(ByVal value As String)
				myControlPrintJobWhenCopying = value
			End Set
		End Property
		''' <summary>排紙先優先度</summary>
		Public Property OutputTrayPriority() As COutputTrayPriority
			Get
				Return myOutputTrayPriority
			End Get
			Set(ByVal value As COutputTrayPriority)
				myOutputTrayPriority = value
			End Set
		End Property
		Public Property FinisherWaring() As String
			Get
				Return myFinisherWaring
			End Get
			Set(ByVal value As String)
				myFinisherWaring = value
			End Set
		End Property
		Public Property PrintBlankPage() As String
			Get
				Return myPrintBlankPage
			End Get
			Set(ByVal value As String)
				myPrintBlankPage = value
			End Set
		End Property
		''' <summary>識別コード指定が"数字"の場合の事前に任意の番号を指定</summary>
		Public Property BinSetting() As CBinSetting
			Get
				Return myBinSetting
			End Get
			Set(ByVal value As CBinSetting)
				myBinSetting = value
			End Set
		End Property
		''' <summary>印刷設定が自動の場合に手差しからの印刷をMFP操作優先</summary>
		Public Property ManualTrayPCPrintOverwrite() As String
			Get
				Return myManualTrayPCPrintOverwrite
			End Get
			Set(ByVal value As String)
				myManualTrayPCPrintOverwrite = value
			End Set
		End Property
		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CCommonPaperHandling
			' The new instance starts with its own default strings and nested objects, and the
			' With block replaces each of them.
			Dim wCP As New CCommonPaperHandling
			With wCP
				' Nested settings go through their own Copy, so the result gets whatever that Copy
				' returns rather than Me's object. String fields are assigned directly, which is
				' enough because .NET strings are immutable.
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
				' Assigns the private backing field of the other instance directly instead of
				' going through the property. Both paths store the same string, and VB allows this
				' access within the class.
				.myManualTrayPCPrintOverwrite = Me.myManualTrayPCPrintOverwrite
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
			' Compares in declaration order and returns False at the first mismatch, so later
			' fields are not examined once one differs. objInfo must not be Nothing, since the
			' With block reads its members.
			With objInfo
				If Not Me.AutoTraySelect.Equals(.AutoTraySelect) = True Then
					Return False
				End If
				' String fields use String.Equals, which is ordinal and case-sensitive, so "On"
				' against "on" returns False.
				If Not Me.TrayUnmatch.Equals(.TrayUnmatch) = True Then
					Return False
				End If
				If Not Me.ListPrintTray.Equals(.ListPrintTray) = True Then
					Return False
				End If
				If Not Me.ReceivePrint.Equals(.ReceivePrint) = True Then
					Return False
				End If
				If Not Me.JobOffset.Equals(.JobOffset) = True Then
					Return False
				End If
				If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = True Then
					Return False
				End If
				If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) = True Then
					Return False
				End If
				If Not Me.FinisherWaring.Equals(.FinisherWaring) = True Then
					Return False
				End If
				If Not Me.PrintBlankPage.Equals(.PrintBlankPage) = True Then
					Return False
				End If
				If Not Me.BinSetting.Equals(.BinSetting) = True Then
					Return False
				End If
				' Compares the raw field, not IsManualTrayPCPrintOverwrite, so an empty string and
				' "Off" are reported as different even though both read as False.
				If Not Me.myManualTrayPCPrintOverwrite.Equals(.myManualTrayPCPrintOverwrite) = True Then
					Return False
				End If
			End With

			' Reached only when every nested object and string matched.
			Return True
		End Function
        ''' <summary>印刷設定が自動の場合に手差しからの印刷をMFP操作優先</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsManualTrayPCPrintOverwrite() As Boolean
            Get
                ' Reading the flag rewrites an empty or Nothing field to "Off" in place. A getter
                ' call therefore changes the stored string and what Copy, Equals and serialization
                ' later see.
                If String.IsNullOrEmpty(Me.myManualTrayPCPrintOverwrite) = True Then
                    Me.myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
                ' Exact, case-sensitive match: "On" gives True, while "on", "ON" or any other text
                ' gives False.
                If Me.myManualTrayPCPrintOverwrite.Equals(COMMON_ON) = True Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so setting through this property always
                ' leaves one of the two canonical strings.
                If value = True Then
                    Me.myManualTrayPCPrintOverwrite = COMMON_ON
                Else
                    Me.myManualTrayPCPrintOverwrite = COMMON_OFF
                End If
            End Set
        End Property
	End Class
End Namespace
