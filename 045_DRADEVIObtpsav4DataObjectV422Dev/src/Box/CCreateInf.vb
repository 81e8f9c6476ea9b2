' Records who created a box and when, as a user name, a creator name and a CCommonTime; Copy and
' Equals visit these three in that order. CBoxInfo keeps one of these as CreateInf. Its UserName
' is written as the owner column of the package record and is what CUserBoxList.ItemByOwner
' matches on.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' 生成情報
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.Box")> _
	Public Class CCreateInf

#Region " プライベート変数 "
		Private myUserName As String = ""
		Private myCreatorName As String = ""
		''' <summary>
		''' Built at construction so Copy and Equals can call into it. Setting Time to Nothing makes
		''' both of them throw.
		''' </summary>
		Private myTime As New CCommonTime()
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
        ''' ユーザ名を取得/設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property


        ''' <summary>
        ''' 作成者名を取得/設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property CreatorName() As String
			Get
				Return myCreatorName
			End Get
			Set(ByVal Value As String)
				myCreatorName = Value
			End Set
		End Property


		''' <summary>
		''' 作成日時を取得/設定します
		''' </summary>
		Public Property Time() As CCommonTime
			Get
				Return myTime
			End Get
			Set(ByVal Value As CCommonTime)
				myTime = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' コピー処理を行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CCreateInf
			Dim objCopy As New CCreateInf()

			With objCopy
				.UserName = Me.UserName
				.CreatorName = Me.CreatorName
				' Time is copied through its own Copy, so the two instances do not share one time
				' object.
				.Time = Me.Time.Copy()
			End With
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
			' objInfo must not be Nothing. The two names are compared ordinally and
			' case-sensitively, and the time is compared last.
			Dim obj As CCreateInf = objInfo

			If Not Me.UserName.Equals(obj.UserName) Then
				Return False
			End If
			If Not Me.CreatorName.Equals(obj.CreatorName) Then
				Return False
			End If

			If Not Me.Time.Equals(obj.Time) Then
				Return False
			End If
			obj = Nothing
			Return True
		End Function

	End Class
End Namespace
