' Wraps a single On/Off string for XML serialization and exposes it also as a Boolean through
' IsSmbFileSharing, which reads and writes the same field.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
	<System.Xml.Serialization.XmlType(TypeName := "SmbFileSharingSetting")> _
	Public Class CSmbFileSharingSetting

		Private mySmbFileSharing As String

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
        ''' SMBファイル共有設定
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property SmbFileSharing() As String
			Get
				Return mySmbFileSharing
			End Get
			Set(ByVal Value As String)
				mySmbFileSharing = Value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Starts as On; the getter's fallback for an empty value is Off, so clearing the text
			' and then reading IsSmbFileSharing yields False.
			mySmbFileSharing = COMMON_ON

		End Sub

		''' <summary>
		''' オブジェクトをコピーする
		''' </summary>
		''' <returns>コピーされたオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSmbFileSharingSetting
			'---コピー先の生成
			Dim retInfo As New CSmbFileSharingSetting
			'---プロパティのコピー
			With retInfo
                .SmbFileSharing = Me.SmbFileSharing

			End With
			Return retInfo
		End Function

		''' <summary>
		''' メンバを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>true:等しい false:異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CSmbFileSharingSetting) As Boolean
			'---すべてのプロパティの比較
			With objInfo
                ' Ordinal, case-sensitive match of the one field; objInfo and this object's field
                ' must be non-Nothing.
                If Me.SmbFileSharing.Equals(.SmbFileSharing) = False Then
                    Return False
                End If
			End With
			Return True
		End Function

		''' <summary>
        ''' SMBファイル共有設定
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSmbFileSharing() As Boolean
			Get
                ' VB's = treats Nothing as an empty string, so this test catches both; the empty
                ' value is rewritten to Off, changing the object on read.
                If mySmbFileSharing = Nothing OrElse mySmbFileSharing.Length = 0 Then
                    mySmbFileSharing = COMMON_OFF
                End If
                ' Only exact On returns True; "ON" or any other text returns False without being
                ' rewritten.
                If mySmbFileSharing.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
			End Get
			Set(ByVal Value As Boolean)
                If Value = True Then
                    mySmbFileSharing = COMMON_ON
                Else
                    mySmbFileSharing = COMMON_OFF
                End If
			End Set
		End Property

	End Class
End Namespace
