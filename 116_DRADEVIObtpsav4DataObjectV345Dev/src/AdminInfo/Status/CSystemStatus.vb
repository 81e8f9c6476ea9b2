' Holds six device mode and lock settings as plain strings, with no parsing or validation. The
' constructor fills each with "", Copy copies all six into a new instance, and Equals compares
' them in declaration order, so the three lists must be kept in step when a setting is added or
' removed.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Status
	''' <summary>
	''' システム状態情報を格納するクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Status")> _
	Public Class CSystemStatus

#Region " 内部変数定義 "
		''' <summary>
		''' Values are stored exactly as set; nothing here checks that they hold any particular
		''' keyword.
		''' </summary>
		Private myServiceMode As String
		Private myAdminMode As String
		Private myDeviceLock As String
		Private myTwainLock As String
		Private myProgramUpdate As String
		Private myInterrupt As String
#End Region

#Region " プロパティ定義 "
		''' <summary>
		''' サービスモードを取得するか、設定します。
		''' </summary>
		''' <value>サービスモード。</value>
		''' <returns>サービスモードを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property ServiceMode() As String
			Get
				Return myServiceMode
			End Get
			Set(ByVal Value As String)
				myServiceMode = Value
			End Set
		End Property

		''' <summary>
		''' 管理者モードを取得するか、設定します。
		''' </summary>
		''' <value>管理者モード。</value>
		''' <returns>管理者モードを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property AdminMode() As String
			Get
				Return myAdminMode
			End Get
			Set(ByVal Value As String)
				myAdminMode = Value
			End Set
		End Property

		''' <summary>
		''' 機器プログラムロックを取得するか、設定します。
		''' </summary>
		''' <value>機器プログラムロック。</value>
		''' <returns>機器プログラムロックを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property DeviceLock() As String
			Get
				Return myDeviceLock
			End Get
			Set(ByVal Value As String)
				myDeviceLock = Value
			End Set
		End Property

		''' <summary>
		''' Twainロックを取得するか、設定します。
		''' </summary>
		''' <value>Twainロック。</value>
		''' <returns>Twainロックを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property TwainLock() As String
			Get
				Return myTwainLock
			End Get
			Set(ByVal Value As String)
				myTwainLock = Value
			End Set
		End Property

		''' <summary>
		''' プログラムUpdateを取得するか、設定します。
		''' </summary>
		''' <value>プログラムUpdate。</value>
		''' <returns>プログラムUpdateを返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property ProgramUpdate() As String
			Get
				Return myProgramUpdate
			End Get
			Set(ByVal Value As String)
				myProgramUpdate = Value
			End Set
		End Property

		''' <summary>
		''' Interruptを取得するか、設定します。
		''' </summary>
		''' <value>Interrupt設定状況。</value>
		''' <returns>Interrupt設定状況を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property Interrupt() As String
			Get
				Return myInterrupt
			End Get
			Set(ByVal Value As String)
				myInterrupt = Value
			End Set
		End Property
#End Region

#Region " コンストラクタ/デストラクタ "
		''' <summary>コンストラクタです。</summary>
		''' <remarks>
		''' </remarks>
		Public Sub New()
			' Starting every field at "" lets Equals call String.Equals on a fresh instance
			' without meeting Nothing; XmlSerializer also needs this public parameterless
			' constructor.
			myServiceMode = ""
			myAdminMode = ""
			myDeviceLock = ""
			myTwainLock = ""
			myProgramUpdate = ""
			myInterrupt = ""
		End Sub
#End Region

#Region " パブリックメソッド "
		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CSystemStatus
			' Strings are immutable, so assigning the same references gives an independent copy.
			Dim objInfo As New CSystemStatus
			With objInfo
				.ServiceMode = Me.ServiceMode
				.AdminMode = Me.AdminMode
				.DeviceLock = Me.DeviceLock
				.TwainLock = Me.TwainLock
				.ProgramUpdate = Me.ProgramUpdate
				.Interrupt = Me.Interrupt
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 引数と現在のインスタンスが等しいかを表す値を返します。
		''' </summary>
		''' <param name="objInfo">比較する対象のインスタンス。</param>
		''' <returns>同値の場合 True、等しくない場合 False。</returns>
		''' <remarks>
		''' </remarks>
		Public Shadows Function Equals(ByVal objInfo As CSystemStatus) As Boolean
			' objInfo must not be Nothing, and neither may any of this instance's fields; a
			' Nothing field on objInfo makes the matching check return False. Comparison is
			' ordinal and case-sensitive and returns at the first mismatch. Shadows hides
			' Object.Equals by name, so code holding the object as Object still gets reference
			' equality.
			With objInfo
				If Not Me.ServiceMode.Equals(.ServiceMode) Then
					Return False
				End If
				If Not Me.AdminMode.Equals(.AdminMode) Then
					Return False
				End If
				If Not Me.DeviceLock.Equals(.DeviceLock) Then
					Return False
				End If
				If Not Me.TwainLock.Equals(.TwainLock) Then
					Return False
				End If
				If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then
					Return False
				End If
				If Not Me.Interrupt.Equals(.Interrupt) Then
					Return False
				End If
			End With
			' Reached only when all six fields matched.
			Return True
		End Function
#End Region

	End Class

End Namespace
