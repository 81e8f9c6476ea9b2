' Holds the device's send and receive mode settings as text values plus two nested objects, the
' paper selection and the box error information. The constructor sets each text value to empty
' except ReceivePrintPermission, which starts at All, and creates both nested objects. Copy and
' Equals walk the same eighteen properties in the same order and hand the nested objects to their
' own Copy and Equals, so a new property has to be added to the constructor, Copy and Equals
' together. IsReceivePrintPermissionAll is a Boolean view over the ReceivePrintPermission text and
' is kept out of XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' SendReceiveModeServiceのデータオブジェクト
	''' </summary>
	Public Class CSendReceiveMode

#Region "定数定義"
        ''' <summary>
        ''' ReceivePrintPermission All
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceivePrintPermission_All As String = "All"
        ''' <summary>
        ''' ReceivePrintPermission BlackOnly
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceivePrintPermission_BlackOnly As String = "BlackOnly"

#End Region

#Region "プロパティ"
		''' <summary>
		''' 送信モード
		''' </summary>
		''' <remarks></remarks>
		Private mySendMode As String
		''' <summary>
		''' Like the other text properties, this stores whatever is assigned with no check against a
		''' list of values; of all of them only ReceivePrintPermission is interpreted, by
		''' IsReceivePrintPermissionAll.
		''' </summary>
		Public Property SendMode() As String
			Get
				Return Me.mySendMode
			End Get
			Set(ByVal Value As String)
				Me.mySendMode = Value
			End Set
		End Property

		''' <summary>
		''' 受信モード
		''' </summary>
		''' <remarks></remarks>
		Private myReceiveMode As String
		Public Property ReceiveMode() As String
			Get
				Return Me.myReceiveMode
			End Get
			Set(ByVal Value As String)
				Me.myReceiveMode = Value
			End Set
		End Property

		''' <summary>
		''' ２ｉｎ１受信
		''' </summary>
		''' <remarks></remarks>
		Private myReceive2in1 As String
		Public Property Receive2in1() As String
			Get
				Return Me.myReceive2in1
			End Get
			Set(ByVal Value As String)
				Me.myReceive2in1 = Value
			End Set
		End Property

		''' <summary>
		''' 出力トレイ
		''' </summary>
		''' <remarks></remarks>
        Private myOutputTray As String
        ''' <summary>
        ''' 出力トレイ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OutputTray() As String
            Get
                Return Me.myOutputTray
            End Get
            Set(ByVal Value As String)
                Me.myOutputTray = Value
            End Set
        End Property

		''' <summary>
		''' 省電力受信
		''' </summary>
		''' <remarks></remarks>
		Private myPowerSave As String
		Public Property PowerSave() As String
			Get
				Return Me.myPowerSave
			End Get
			Set(ByVal Value As String)
				Me.myPowerSave = Value
			End Set
		End Property

		''' <summary>
		''' インチ紙縮小
		''' </summary>
		''' <remarks></remarks>
		Private myInchPaper As String
		Public Property InchPaper() As String
			Get
				Return Me.myInchPaper
			End Get
			Set(ByVal Value As String)
				Me.myInchPaper = Value
			End Set
		End Property

		''' <summary>
		''' 優先給紙設定
		''' </summary>
		''' <remarks></remarks>
		Private myPaperSelect As CPaperSelect
		''' <summary>
		''' Returns the held object itself, so edits through it change this instance; Copy is the
		''' way to get a separate one.
		''' </summary>
		Public Property PaperSelect() As CPaperSelect
			Get
				Return Me.myPaperSelect
			End Get
			Set(ByVal Value As CPaperSelect)
				Me.myPaperSelect = Value
			End Set
		End Property

		''' <summary>
		''' 縮小率制限
		''' </summary>
		''' <remarks></remarks>
		Private myMinimumMagnification As String
		Public Property MinimumMagnification() As String
			Get
				Return Me.myMinimumMagnification
			End Get
			Set(ByVal Value As String)
				Me.myMinimumMagnification = Value
			End Set
		End Property

		''' <summary>
		''' ページ分割
		''' </summary>
		''' <remarks></remarks>
		Private myPageSplit As String
		Public Property PageSplit() As String
			Get
				Return Me.myPageSplit
			End Get
			Set(ByVal Value As String)
				Me.myPageSplit = Value
			End Set
		End Property

		''' <summary>
		''' フィードトレイ
		''' </summary>
		''' <remarks></remarks>
		Private myFeedTray As String
		Public Property FeedTray() As String
			Get
				Return Me.myFeedTray
			End Get
			Set(ByVal Value As String)
				Me.myFeedTray = Value
			End Set
		End Property

        ''' <summary>
        ''' 再接続要求後削除
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeleteAfterPolling As String
        ''' <summary>
        ''' 再接続要求後削除
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeleteAfterPolling() As String
            Get
                Return Me.myDeleteAfterPolling
            End Get
            Set(ByVal Value As String)
                Me.myDeleteAfterPolling = Value
            End Set
        End Property

		''' <summary>
		''' 拒否設定
		''' </summary>
		''' <remarks></remarks>
		Private myRefuse As String
		Public Property Refuse() As String
			Get
				Return Me.myRefuse
			End Get
			Set(ByVal Value As String)
				Me.myRefuse = Value
			End Set
		End Property

		''' <summary>
		''' コピー数
		''' </summary>
		''' <remarks></remarks>
		Private myCopies As String
		Public Property Copies() As String
			Get
				Return Me.myCopies
			End Get
			Set(ByVal Value As String)
				Me.myCopies = Value
			End Set
		End Property

		''' <summary>
		''' 両面コピー設定
		''' </summary>
		''' <remarks></remarks>
		Private myDuplexPrint As String
		Public Property DuplexPrint() As String
			Get
				Return Me.myDuplexPrint
			End Get
			Set(ByVal Value As String)
				Me.myDuplexPrint = Value
			End Set
		End Property

		''' <summary>
		''' 蓄積エラー情報
		''' </summary>
		''' <remarks></remarks>
		Private myBoxError As CBoxError
		''' <summary>
		''' Same as PaperSelect: the caller receives the held object, not a copy.
		''' </summary>
		Public Property BoxError() As CBoxError
			Get
				Return Me.myBoxError
			End Get
			Set(ByVal Value As CBoxError)
				Me.myBoxError = Value
			End Set
		End Property

		''' <summary>
		''' .アドレス帳チェック表示
		''' </summary>
		''' <remarks></remarks>
		Private myAddressCheckDisplay As String
		Public Property AddressCheckDisplay() As String
			Get
				Return Me.myAddressCheckDisplay
			End Get
			Set(ByVal Value As String)
				Me.myAddressCheckDisplay = Value
			End Set
		End Property

		''' <summary>
		''' .マルチ送信設定
		''' </summary>
		''' <remarks></remarks>
		Private myProhibitMultiSend As String
		Public Property ProhibitMultiSend() As String
			Get
				Return Me.myProhibitMultiSend
			End Get
			Set(ByVal Value As String)
				Me.myProhibitMultiSend = Value
			End Set
		End Property

        ''' <summary>
        ''' 枚数指定印刷許可
        ''' </summary>
        ''' <value>枚数指定印刷許可</value>
        ''' <returns>枚数指定印刷許可</returns>
        ''' <remarks></remarks>
        Private myReceivePrintPermission As String
        ''' <summary>
        ''' The expected values are the constants All and BlackOnly, but the setter accepts any
        ''' text, including empty.
        ''' </summary>
        Public Property ReceivePrintPermission() As String
            Get
                Return Me.myReceivePrintPermission
            End Get
            Set(ByVal Value As String)
                Me.myReceivePrintPermission = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Empty strings rather than Nothing keep Equals working, because it calls Equals on
            ' each of these fields.
            Me.mySendMode = ""
            Me.myReceiveMode = ""
            Me.myReceive2in1 = ""
            Me.myOutputTray = ""
            Me.myPowerSave = ""
            Me.myInchPaper = ""
            ' Both nested objects are created here because Copy and Equals call members on them
            ' without checking for Nothing.
            Me.myPaperSelect = New CPaperSelect()
            Me.myMinimumMagnification = ""
            Me.myPageSplit = ""
            Me.myFeedTray = ""
            Me.myDeleteAfterPolling = ""
            Me.myCopies = ""
            Me.myRefuse = ""
            Me.myDuplexPrint = ""
            Me.myBoxError = New CBoxError()
            Me.myAddressCheckDisplay = ""
            Me.myProhibitMultiSend = ""
            ' A new instance starts at All, while the IsReceivePrintPermissionAll getter maps an
            ' empty value to BlackOnly rather than to this default.
            Me.myReceivePrintPermission = ReceivePrintPermission_All
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーしたCSendReceiveModeクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSendReceiveMode
            ' The strings are assigned directly since they are immutable; the two nested objects
            ' are taken through their own Copy.
            Dim Ret As New CSendReceiveMode
            With Ret
                .SendMode = Me.SendMode
                .ReceiveMode = Me.ReceiveMode
                .Receive2in1 = Me.Receive2in1
                .OutputTray = Me.OutputTray
                .PowerSave = Me.PowerSave
                .InchPaper = Me.InchPaper
                ' Copying PaperSelect here, and BoxError below, keeps later edits to the copy away
                ' from this instance's objects.
                .PaperSelect = Me.PaperSelect.Copy
                .MinimumMagnification = Me.MinimumMagnification
                .PageSplit = Me.PageSplit
                .FeedTray = Me.FeedTray
				.DeleteAfterPolling = Me.DeleteAfterPolling
                .Copies = Me.Copies
                .Refuse = Me.Refuse
                .DuplexPrint = Me.DuplexPrint
                .BoxError = Me.BoxError.Copy
                .AddressCheckDisplay = Me.AddressCheckDisplay
                .ProhibitMultiSend = Me.ProhibitMultiSend
                .ReceivePrintPermission = Me.ReceivePrintPermission
            End With
            Return Ret
        End Function
#End Region

#Region "OverloadEquals"
        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等価 True / 非等価 False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSendReceiveMode) As Boolean
            ' Fields are compared in the same order as Copy using ordinal, case-sensitive
            ' String.Equals, and the first mismatch returns False and skips the rest. The argument
            ' must not be Nothing, and none of this instance's fields may be Nothing, or a
            ' NullReferenceException is thrown.
            With objInfo
                If Me.SendMode.Equals(.SendMode) = False Then Return False
                If Me.ReceiveMode.Equals(.ReceiveMode) = False Then Return False
                If Me.Receive2in1.Equals(.Receive2in1) = False Then Return False
                If Me.OutputTray.Equals(.OutputTray) = False Then Return False
                If Me.PowerSave.Equals(.PowerSave) = False Then Return False
                If Me.InchPaper.Equals(.InchPaper) = False Then Return False
                ' Nested settings are judged by CPaperSelect.Equals here and by CBoxError.Equals
                ' further down.
                If Me.PaperSelect.Equals(.PaperSelect) = False Then Return False
                If Me.MinimumMagnification.Equals(.MinimumMagnification) = False Then Return False
                If Me.PageSplit.Equals(.PageSplit) = False Then Return False
                If Me.FeedTray.Equals(.FeedTray) = False Then Return False
				If Me.DeleteAfterPolling.Equals(.DeleteAfterPolling) = False Then Return False
                If Me.Copies.Equals(.Copies) = False Then Return False
                If Me.Refuse.Equals(.Refuse) = False Then Return False
                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then Return False
                If Me.BoxError.Equals(.BoxError) = False Then Return False
                If Me.AddressCheckDisplay.Equals(.AddressCheckDisplay) = False Then Return False
                If Me.ProhibitMultiSend.Equals(.ProhibitMultiSend) = False Then Return False
                ' This compares the raw text, so an empty value and BlackOnly are unequal even
                ' though IsReceivePrintPermissionAll reads False for both, until that getter
                ' rewrites the empty one.
                If Me.ReceivePrintPermission.Equals(.ReceivePrintPermission) = False Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' 枚数指定印刷許可
        ''' </summary>
        ''' <value>枚数指定印刷許可</value>
        ''' <returns>枚数指定印刷許可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsReceivePrintPermissionAll() As Boolean
            Get
                ' Reading this property writes to the field: a Nothing or empty value is replaced
                ' by BlackOnly, and later XML output or Equals sees BlackOnly. For example, after
                ' ReceivePrintPermission is set to an empty string, reading this returns False and
                ' ReceivePrintPermission then holds BlackOnly.
                If String.IsNullOrEmpty(Me.myReceivePrintPermission) Then
                    Me.myReceivePrintPermission = ReceivePrintPermission_BlackOnly
                End If

                ' Only the exact text All gives True; BlackOnly or any other text gives False and
                ' is kept as it is.
                If Me.myReceivePrintPermission.Equals(ReceivePrintPermission_All) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two constants: True leaves All and False leaves
                ' BlackOnly.
                If value = True Then
                    Me.myReceivePrintPermission = ReceivePrintPermission_All
                Else
                    Me.myReceivePrintPermission = ReceivePrintPermission_BlackOnly
                End If
            End Set
        End Property

    End Class
End Namespace
