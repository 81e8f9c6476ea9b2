' Pairs a device's MIB and OpenAPI version objects so they copy and compare together. The
' constructor creates both, and Copy asks each one for its own Copy. Equals returns True only when
' both report equal, checking the MIB part first.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Version

''' <summary>デバイスバージョン情報</summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CDeviceVersionInf
#Region "メンバー変数"
	''' <summary>MIBバージョン情報</summary>
	Private myMIBVersionInf As CMibVersionInf
	''' <summary>OpneAPIバージョン情報</summary>
	Private myOpenApiVersionInf As COpenAPIVersionInf
#End Region

#Region "コンストラクタ"
	''' <summary>コンストラクタ</summary>
	Public Sub New()
		'初期化
		myMIBVersionInf = New CMibVersionInf
		myOpenApiVersionInf = New COpenAPIVersionInf
	End Sub 'New
#End Region

	''' <summary>オブジェクトのディープコピーの作成</summary>
	''' <returns>コピーされたオブジェクト</returns>
	Public Function Copy() As CDeviceVersionInf
		'非SerializeのでDeepCopy
		Dim objResult As New CDeviceVersionInf()

		With objResult
			.MIBVersionInf = Me.MIBVersionInf.Copy
			.OpenApiVersionInf = Me.OpenApiVersionInf.Copy
		End With

		'戻り値
		Copy = objResult
	End Function 'Copy

	''' <summary>オブジェクトの等価比較</summary>
	''' <param name="objInfo">比較したいオブジェクト</param>
	''' <returns>比較結果</returns>
	Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
		' objInfo must be non-Nothing, and because of the ElseIf the OpenAPI check runs only after
		' the MIB parts match.
		With objInfo
			If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then
				Return False
			ElseIf Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then
				Return False
			End If
		End With

		'戻り値
		Equals = True
	End Function 'Equals

#Region "プロパティ"
	''' <summary>MIBバージョン情報</summary>
	Public Property MIBVersionInf() As CMibVersionInf
		Get
			Return myMIBVersionInf
		End Get
		Set(ByVal value As CMibVersionInf)
			myMIBVersionInf = value
		End Set
	End Property
	''' <summary>OpneAPIバージョン情報</summary>
	Public Property OpenApiVersionInf() As COpenAPIVersionInf
		Get
			Return myOpenApiVersionInf
		End Get
		Set(ByVal value As COpenAPIVersionInf)
			myOpenApiVersionInf = value
		End Set
	End Property
#End Region

End Class 'CDeviceVersionInf
