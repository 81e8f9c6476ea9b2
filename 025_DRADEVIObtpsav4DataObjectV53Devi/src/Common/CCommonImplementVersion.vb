' Holds two version strings, Core and DeviceCustomize, for copying and exact comparison. Versions
' are compared as text, not as numbers, so "1.10" and "1.1" are unequal.
Namespace Common
	''' <summary>実装バージョン情報</summary>
	Public Class CCommonImplementVersion
#Region "メンバー変数"
		''' <summary>Core</summary>
		Private myCore As String
		''' <summary>DeviceCustomize</summary>
		Private myDeviceCustomize As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myCore = ""
			' Empty strings let a fresh instance, with no version set, compare equal to another
			' fresh instance.
			myDeviceCustomize = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonImplementVersion
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonImplementVersion()

			With objResult
				.Core = Me.Core
				.DeviceCustomize = Me.DeviceCustomize
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
			With objInfo
				' Uses ordinal comparison, testing Core before DeviceCustomize. objInfo must not
				' be Nothing.
				If Me.Core.Equals(.Core) = False Then
					Return False
				ElseIf Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals

		''' <summary>Core</summary>
		Public Property Core() As String
			Get
				Return myCore
			End Get
			Set(ByVal value As String)
				myCore = value
			End Set
		End Property
		''' <summary>DeviceCustomize</summary>
		Public Property DeviceCustomize() As String
			Get
				Return myDeviceCustomize
			End Get
			Set(ByVal value As String)
				myDeviceCustomize = value
			End Set
		End Property

	End Class 'CCommonImplementVersion


End Namespace
