' Wraps a single CEMailDefault as the default settings of the detailed send mode, serialized in
' the given XML namespace, and hands Copy and Equals over to that object.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' SendDetailModeServiceのデータオブジェクト
	''' </summary>
	<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CSendDetailModeDefault

#Region "プロパティ"
		''' <summary>
		''' E-Mail
		''' </summary>
		''' <remarks></remarks>
		Private myEmail As CEMailDefault
		Public Property Email() As CEMailDefault
			Get
				Return Me.myEmail
			End Get
			Set(ByVal Value As CEMailDefault)
				Me.myEmail = Value
			End Set
		End Property
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Creating the e-mail object here lets Copy and Equals call it on a fresh instance
			' without meeting Nothing.
			Me.myEmail = New CEMailDefault()
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーしたCSendDetailModeクラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSendDetailModeDefault
            Dim Ret As New CSendDetailModeDefault
			With Ret
				' Copies through CEMailDefault.Copy rather than sharing the reference.
				.Email = Me.Email.Copy
			End With
			Return Ret
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' 等価判定
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>等価 True / 非等価 False</returns>
		''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSendDetailModeDefault) As Boolean
            With objInfo
                ' Equality is exactly the e-mail settings' Equals; an argument of Nothing throws.
                If Me.Email.Equals(.Email) = False Then Return False
            End With
            Return True
        End Function
#End Region

	End Class
End Namespace
