' Holds one system-box feature setting as three strings: an enable flag, a document count and a
' maximum count. CSystemBoxConfiguration uses its Copy and Equals for each of its five settings.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' システムBoxの機能設定です。
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.Box")> _
	Public Class CSystemBoxConfigurationSetting

#Region " プライベート変数 "
		''' <summary>
		''' All three values are text, default to "", and are never parsed here. Equals therefore
		''' compares them literally, so "5" and "05" count as different.
		''' </summary>
		Private myEnable As String = ""
		Private myNumberOfDocument As String = ""
		Private myMaxNumberOfDocument As String = ""
#End Region

#Region " コンストラクタ "
		''' <summary>
		''' コンストラクタです。
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region " パブリックプロパティ "
        ''' <summary>
        ''' Enableの設定を取得/設定します
        ''' </summary>
        Public Property [Enable]() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 登録済みドキュメント数を取得/設定します
        ''' </summary>
		Public Property NumberOfDocument() As String
			Get
				Return myNumberOfDocument
			End Get
			Set(ByVal Value As String)
				myNumberOfDocument = Value
			End Set
		End Property


		''' <summary>
        ''' 最大ドキュメント数を取得/設定します
		''' </summary>
		Public Property MaxNumberOfDocument() As String
			Get
				Return myMaxNumberOfDocument
			End Get
			Set(ByVal Value As String)
				myMaxNumberOfDocument = Value
			End Set
		End Property


#End Region

		''' <summary>
		''' コピー処理を行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CSystemBoxConfigurationSetting
			Dim objCopy As New CSystemBoxConfigurationSetting()

			With objCopy
				' Strings are immutable, so plain assignment already gives an independent copy.
				.Enable = Me.Enable
				.NumberOfDocument = Me.NumberOfDocument
				.MaxNumberOfDocument = Me.MaxNumberOfDocument
			End With
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
			Dim obj As CSystemBoxConfigurationSetting = objInfo

			' objInfo must not be Nothing. A field set to Nothing on this instance makes its
			' comparison throw, while Nothing on the other side just gives False.
			If Not Me.Enable.Equals(obj.Enable) Then
				Return False
			End If
			If Not Me.NumberOfDocument.Equals(obj.NumberOfDocument) Then
				Return False
			End If
			If Not Me.MaxNumberOfDocument.Equals(obj.MaxNumberOfDocument) Then
				Return False
			End If
			obj = Nothing
			Return True
		End Function
	End Class
End Namespace
