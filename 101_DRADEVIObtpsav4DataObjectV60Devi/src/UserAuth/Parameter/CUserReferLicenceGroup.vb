' Holds a reference group number and an on/off flag as strings, serialized to XML under the type
' name ReferLicenceGroup. The constructor and SetDefault set the same defaults, "1" and "Off".
' Copy and Equals work field by field. IsEnable is a Boolean view over the Enable text and is left
' out of the XML.
Namespace UserAuth.Parameter

	''' <summary>
	''' クラス
	''' </summary>
	<System.Xml.Serialization.XmlType("ReferLicenceGroup")> _
	Public Class CUserReferLicenceGroup
		Private myReferGroupNo As String
		Public Property ReferGroupNo() As String
			Get
				Return myReferGroupNo
			End Get
			Set(ByVal value As String)
				myReferGroupNo = value
			End Set
		End Property
		
		''' <summary>
		''' Enable is stored as text; only the exact value "Off" counts as disabled when read
		''' through IsEnable.
		''' </summary>
		Private myEnable As String
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property
		
		'--------------------------------------------------------------------------------------------------'
		' 関数名　: New()
		'　機能　: コンストラクタ
		'--------------------------------------------------------------------------------------------------'
		Public Sub New()
			' These defaults must stay in step with SetDefault, which writes the same two values.
			myReferGroupNo = "1"
			myEnable = "Off"
		End Sub
		
		'--------------------------------------------------------------------------------------------------'
		' 関数名　: Copy()
		' 機能　 : オブジェクトをコピーする
		' 返り値 : CUserReferLicenceGroup　：コピーしたオブジェクト
		' 機能説明 : オブジェクトをコピーし、コピーしたオブジェクト返す
		'--------------------------------------------------------------------------------------------------'
		Public Function Copy() As CUserReferLicenceGroup
			' The new instance starts with the defaults, which the two assignments then overwrite
			' with this object's values.
			Dim objInfo As New CUserReferLicenceGroup
			With objInfo
				.ReferGroupNo = ReferGroupNo
				.Enable		  = Enable
			End With
			Return objInfo
		End Function
		
		'--------------------------------------------------------------------------------------------------'
		' 関数名　: Equals()
		' 機能　 : オブジェクトの比較を行う
		' 返り値 : True  : 同一
		'          False : 異なる
		' 機能説明 : オブジェクトの比較を行う
		'--------------------------------------------------------------------------------------------------'
		Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
			With objInfo
				' Strings are compared ordinally and with case, so "off" and "Off" differ. objInfo
				' and this object's fields must not be Nothing.
				If ReferGroupNo.Equals(.ReferGroupNo) = False Then Return False
				If Enable.Equals(.Enable) = False Then Return False
			End With
			Return True
		End Function
		
		'--------------------------------------------------------------------------------------------------'
		' 関数名　: SetDefault()
		'　機能　: デフォルト値に設定する
		'　返り値: なし
		'--------------------------------------------------------------------------------------------------'
		Public Sub SetDefault()
			
			Me.myReferGroupNo = "1"
			Me.myEnable = "Off"
		End Sub
		
		'--------------------------------------------------------------------------------------------------'
		' 関数名　: IsEnable
		' 機能　 : 有効かどうかを取得・設定する
		' 返り値 : Boolean
		' 機能説明 : EnableがOffであればFalseを、それ以外であればTrueを返す
		'--------------------------------------------------------------------------------------------------'
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' A value of "" or Nothing reads as True here, because only "Off" returns False.
				If Me.myEnable = "Off" Then Return False
				
				Return True
			End Get
			Set(ByVal value As Boolean)
				' Setting IsEnable always writes either "On" or "Off", so a value set this way
				' always reads back as the same Boolean.
				If value = True Then
					Me.myEnable = "On"
				Else
					Me.myEnable = "Off"
				End If
			End Set
		End Property
		
	End Class


End Namespace
