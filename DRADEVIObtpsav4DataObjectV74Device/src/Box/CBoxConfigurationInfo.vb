' Wraps the system-box settings and the relay, user and bulletin-board count settings into one
' XML-serializable object. Copy and Equals pass the work to the two children, which in turn pass
' it to their own settings. As a result, a copy shares no nested object with the original, and
' comparison succeeds only when every nested string matches.
Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' ボックス設定情報
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV74.Device.Box")> _
	Public Class CBoxConfigurationInfo

        ''' <summary>システムボックス設定</summary>
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration

		''' <summary>
		''' システムボックス設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
			Get
                Return mySystemBoxConfiguration
			End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
			End Set
		End Property

		''' <summary>ボックス設定</summary>
		Private myBoxConfiguration As New CBoxConfiguration

		''' <summary>
		''' ボックス設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxConfiguration() As CBoxConfiguration
			Get
				' The getter returns the live child, so callers that edit it change this object,
				' not a snapshot.
				Return myBoxConfiguration
			End Get
			Set(ByVal Value As CBoxConfiguration)
				myBoxConfiguration = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' 規定値
		End Sub


		''' <summary>
		''' ボックス設定情報コピー
		''' </summary>
		''' <returns>ボックス設定情報オブジェクト</returns>
		Public Function Copy() As CBoxConfigurationInfo
			Dim objTmp As CBoxConfigurationInfo = Nothing
			objTmp = New CBoxConfigurationInfo()
			' CSystemBoxConfiguration.Copy copies its five settings in turn, so this line alone
			' duplicates all the system-box strings.
			objTmp.SystemBoxConfiguration = SystemBoxConfiguration.Copy
			objTmp.BoxConfiguration = BoxConfiguration.Copy
			Return objTmp
		End Function

		''' <summary>
		''' ボックス設定情報等値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>等しければtrue</returns>
		Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean

			' objInfo and both of its children must be non-Nothing, as must this instance's
			' children. The system-box part is checked first and short-circuits the box counts.
			With objInfo
                If Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) = False Then
                    Return False
                End If
				If Me.BoxConfiguration.Equals(.BoxConfiguration) = False Then
					Return False
				End If
			End With

			Return True
		End Function

	End Class
End Namespace
