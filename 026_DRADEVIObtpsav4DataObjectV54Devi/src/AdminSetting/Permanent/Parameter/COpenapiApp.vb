' Holds the application list's name, an icon registration flag stored as the text On or Off, and
' icon data. IsIconRegistration gives the flag as a Boolean and is left out of the XML, as is
' IconData. Copy and Equals still handle all three stored strings, in the same order.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' Openapi List 情報クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class COpenapiApp

#Region "変数宣言"
		''' <summary>
		''' The flag is meant to hold COMMON_ON or COMMON_OFF, but the string property accepts any
		''' text; only the Boolean setter is limited to those two values.
		''' </summary>
		Private myIconRegistration As String
		Private myAppListName As String
        Private myIconData As String

		' 定数宣言

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"
		' Icon Registration
		Public Property IconRegistration() As String
			Get
				Return Me.myIconRegistration
			End Get
			Set(ByVal value As String)
				Me.myIconRegistration = value
			End Set
		End Property

        Public Property AppListName() As String
            Get
                Return Me.myAppListName
            End Get
            Set(ByVal value As String)
                Me.myAppListName = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so a deserialized instance keeps the empty string set by the
        ''' constructor; Copy and Equals still include it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IconData() As String
            Get
                Return Me.myIconData
            End Get
            Set(ByVal value As String)
                Me.myIconData = value
            End Set
        End Property


		<XmlIgnore()> _
		Public Property IsIconRegistration() As Boolean
			Get
				' This calls Equals on the stored string, so IconRegistration must not be Nothing
				' here; only the exact text On reads as True, so on or ON read as False.
				If Me.myIconRegistration.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' True writes On and False writes Off, the two values the getter distinguishes.
				If value = True Then
					Me.myIconRegistration = COMMON_ON
				Else
					Me.myIconRegistration = COMMON_OFF
				End If
			End Set
		End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            IconRegistration = COMMON_OFF
            ' The list name defaults to APP, and the flag starts Off.
            AppListName = "APP"
            IconData = ""
        End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>情報クラスのコピーインスタンス</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function Copy() As COpenapiApp
			Dim objOpenapiApp As New COpenapiApp

			With objOpenapiApp
                .IconRegistration = Me.IconRegistration
                .AppListName = Me.AppListName
                .IconData = Me.IconData
			End With

			Copy = objOpenapiApp
			' Clearing the local variable does not affect the returned object, which the function
			' result already references.
			objOpenapiApp = Nothing
		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Overloads Function Equals(ByVal objInfo As COpenapiApp) As Boolean
			' objInfo must not be Nothing; the three strings are compared ordinally in order and
			' the first difference returns False.
			With objInfo
                If Not Me.IconRegistration.Equals(.IconRegistration) Then
                    Return False
                End If

                If Not Me.AppListName.Equals(.AppListName) Then
                    Return False
                End If

                If Not Me.IconData.Equals(.IconData) Then
                    Return False
                End If
			End With
            Equals = True
        End Function

    End Class
End Namespace
