' Holds a sound flag and a call time, both as strings. The flag is written as the text True or
' False, and IsSound converts it to and from Boolean without appearing in the XML. Copy and Equals
' work on the two strings exactly as stored.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Outer Telephone
	''' </summary>
	''' <remarks></remarks>
	Public Class COuterTelephone

		''' <summary>
		''' Sound holds Boolean text as produced by VB conversion, and CallTime normally holds one
		''' of the CallTime_ constants.
		''' </summary>
		Private mySound As String
		Private myCallTime As String

		''' <summary>
		''' Thirteen call time values, each stored as the number in the constant's name; the
		''' CallTime setter accepts any string, not only these.
		''' </summary>
		Public Const CallTime_5sec As String = "5"
		Public Const CallTime_10sec As String = "10"
		Public Const CallTime_15sec As String = "15"
		Public Const CallTime_20sec As String = "20"
		Public Const CallTime_25sec As String = "25"
		Public Const CallTime_30sec As String = "30"
		Public Const CallTime_60sec As String = "60"
		Public Const CallTime_90sec As String = "90"
		Public Const CallTime_120sec As String = "120"
		Public Const CallTime_150sec As String = "150"
		Public Const CallTime_180sec As String = "180"
		Public Const CallTime_210sec As String = "210"
		Public Const CallTime_240sec As String = "240"

		''' <summary>
		''' Soundプロパティ
		''' </summary>
		''' <value>Sound情報</value>
		''' <returns>Sound情報</returns>
		''' <remarks></remarks>
		Public Property Sound() As String
			Get
				Return Me.mySound
			End Get
			Set(ByVal value As String)
				Me.mySound = value
			End Set
		End Property

		''' <summary>
		''' CallTimeプロパティ
		''' </summary>
		''' <value>CallTime情報</value>
		''' <returns>CallTime情報</returns>
		''' <remarks></remarks>
		Public Property CallTime() As String
			Get
				Return Me.myCallTime
			End Get
			Set(ByVal value As String)
				Me.myCallTime = value
			End Set
		End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' CType(False, String) yields the text False, so a new instance reads IsSound as
            ' False; CallTime starts at 20.
            Me.Sound = CType(False, String)
            CallTime = CallTime_20sec
        End Sub


		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>インスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As COuterTelephone
			Dim objOuterTelephone As New COuterTelephone

			With objOuterTelephone
				.Sound = Me.Sound
				.CallTime = Me.CallTime
			End With

			Copy = objOuterTelephone
			objOuterTelephone = Nothing

		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As COuterTelephone) As Boolean
			With objInfo
				' Comparison is ordinal on the stored text, so True and true are unequal here
				' although IsSound reads both as True. objInfo must not be Nothing.
				If Not Me.Sound.Equals(.Sound) Then
					Return False
				End If

				If Not Me.CallTime.Equals(.CallTime) Then
					Return False
				End If
			End With

			Equals = True
		End Function

		''' <summary>
		''' Marked XmlIgnore, so only the Sound string is serialized and this value is computed from
		''' it on each read.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsSound() As Boolean
			Get
				' VB conversion accepts True or False in any letter case and numeric text such as
				' 1 or 0; other text, including an empty string, throws InvalidCastException.
				Return CType(Me.mySound, Boolean)
			End Get
			Set(ByVal value As Boolean)
				' Always stores True or False, a form the getter converts back without error.
				Me.mySound = CType(value, String)
			End Set
		End Property
	End Class
End Namespace
