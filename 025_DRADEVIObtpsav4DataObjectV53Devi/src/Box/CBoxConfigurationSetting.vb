' Holds a box count and a maximum box count, both kept as text and starting as empty strings. Copy
' carries both values into a new instance, and Equals compares them as text.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace Box

	'*****************************************************************************
	'*　機能：ボックス設定情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV53.Device.Box")> _
	Public Class CBoxConfigurationSetting

#Region "Field"

		'----------------------------------------------
		' NumberOfBox
		'----------------------------------------------
		Private myNumberOfBox As String = ""
		Public Property NumberOfBox() As String
			Get
				Return myNumberOfBox
			End Get
			Set(ByVal Value As String)
				myNumberOfBox = Value
			End Set
		End Property

		'----------------------------------------------
		' MaxNumberOfBox
		'----------------------------------------------
		Private myMaxNumberOfBox As String = ""
		Public Property MaxNumberOfBox() As String
			Get
				Return myMaxNumberOfBox
			End Get
			Set(ByVal Value As String)
				myMaxNumberOfBox = Value
			End Set
		End Property
#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

	    '****************************************************************************
	    ' Copy インスタンスのコピーを作成するメソッド
	    '
	    ' In：なし
	    ' Ret：コピーされたインスタンス
	    '****************************************************************************
	    Public Function Copy() As CBoxConfigurationSetting

		    ' CopyTo a new instance 
		    Dim instance As New CBoxConfigurationSetting

		    With instance
			    ' Strings cannot be changed in place, so sharing them with the copy is enough to
			    ' keep the two instances independent.
			    .NumberOfBox = NumberOfBox
			    .MaxNumberOfBox = MaxNumberOfBox
		    End With

		    ' return new instance
		    Return instance
	    End Function

		Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
			With objInfo
				' Values are compared as text, not as numbers, so "10" and "010" are unequal even
				' though they name the same count. A Nothing on this side throws, while a Nothing
				' in objInfo only compares unequal.
				If Not (Me.NumberOfBox.Equals(.NumberOfBox)) Then
					Return False
				End If
				If Not (Me.MaxNumberOfBox.Equals(.MaxNumberOfBox)) Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class

End Namespace
