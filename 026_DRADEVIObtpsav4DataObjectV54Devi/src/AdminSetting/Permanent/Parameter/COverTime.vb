' Holds an enable flag, a password and a password enable flag as strings. The two flags are stored
' as the text True or False, and IsEnable and IsPasswordEnable convert them to and from Boolean
' without appearing in the XML. Copy and Equals work on all three strings exactly as stored.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' OverTime情報クラス
	''' </summary>
	''' <remarks></remarks>
	''' <history>	2005/05/02	作成</history>
	Public Class COverTime
		''' <summary>
		''' The password is held and compared as the plain string given to the setter.
		''' </summary>
		Private myEnable As String
		Private myPassword As String
		Private myPasswordEnable As String

        ''' <summary>
        ''' OverTime : Enable Setting
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>   2010/02/22  Enableプロパティ追加</history>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

		''' <summary>
		''' OverTime : Password Setting
		''' </summary>
		''' <remarks></remarks>
		''' <history>	2005/11/14	Change Pin → To Password</history>
		Public Property Password() As String
			Get
				Return Me.myPassword
			End Get
			Set(ByVal Value As String)
				Me.myPassword = Value
			End Set
		End Property

		''' <summary>
		''' Password Enable
		''' </summary>
		Public Property PasswordEnable() As String
			Get
				Return Me.myPasswordEnable
			End Get
			Set(ByVal Value As String)
				Me.myPasswordEnable = Value
			End Set
		End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' CType(False, String) gives the text False, so both flags read False and the password
            ' is empty on a new instance.
            Me.Enable = CType(False, String)
            Me.Password = ""
            Me.PasswordEnable = CType(False, String)
        End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>情報クラスのコピーインスタンス</returns>
		''' <remarks></remarks>
		''' <history>	2005/05/02	作成</history>
		Public Function Copy() As COverTime
			Dim objOverTime As New COverTime

			With objOverTime
				.Enable = Me.Enable
				.Password = Me.Password
				.PasswordEnable = Me.PasswordEnable
			End With

			Copy = objOverTime
			' Clearing the local variable does not affect the returned object, which the function
			' result already references.
			objOverTime = Nothing
		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		''' <history>	2005/05/02	作成</history>
        ''' <history>   2010/02/22  Enableプロパティ追加</history>
        Public Overloads Function Equals(ByVal objInfo As COverTime) As Boolean
			' objInfo must not be Nothing. All three strings are compared ordinally, so a flag of
			' False and one of false are unequal although both convert to False.
			With objInfo
                ' Enable Setting
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                ' Over Time: Password Setting:
				If Not Me.Password.Equals(.Password) Then
					Return False
				End If
				If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
					Return False
				End If
			End With
			Equals = True
		End Function

        ''' <summary>
        ''' Marked XmlIgnore, so only the Enable string is serialized and this value is computed
        ''' from it on each read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the stored text with VB rules: True or False in any letter case and
                ' numeric text are accepted, and other text throws InvalidCastException.
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the text True or False, which the getter converts back.
                Me.myEnable = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Same conversion as IsEnable, applied to the password enable string.
                Return CType(Me.myPasswordEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = CType(Value, String)
            End Set
        End Property

	End Class
End Namespace
