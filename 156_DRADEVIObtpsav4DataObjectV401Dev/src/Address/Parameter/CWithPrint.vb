' Holds a single on/off switch as the text "On" or "Off", serialized under the type name
' WithPrint. IsEnable is a Boolean view of that text and is skipped by the XML serializer. New and
' SetDefault both store "Off", and Copy and Equals work on that one value.
Option Explicit On
Option Strict On


Namespace Address.Parameter
	<System.Xml.Serialization.XmlType("WithPrint")> _
	Public Class CWithPrint
		
		'----------------- 
		' 宣言 
		'----------------- 
		Private myEnable As String 'イネーブル

	    ''' <summary>
	    ''' IsEnable compares Enable against these exact strings, case-sensitively. Any other text,
	    ''' including Nothing, reads as disabled.
	    ''' </summary>
	    Public Const ComOnOffEnabledOff As String = "Off" '禁止する
	    Public Const ComOnOffEnabledOn As String = "On" '許可する

		'----------------- 
		' プロパティ 
		'----------------- 
		Public Property Enable() As String
	        Get
	            Return myEnable
	        End Get
	        Set(ByVal Value As String)
	            myEnable = Value
	        End Set
	    End Property

	    Public Sub New()
	        myEnable = CWithPrint.ComOnOffEnabledOff
	    End Sub

	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトをコピーする
	    '　引数：なし
	    '　戻値：CWithPrintクラス
	    '-----------------------------------------------------------------------------
	    Public Function Copy() As CWithPrint
	        Dim objInfo As CWithPrint
			Dim retObj As New CWithPrint
	        With retObj
	            .Enable = Me.Enable
	        End With
	        objInfo = retObj
			retObj = Nothing
			Return objInfo
	    End Function
	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトを比較する
	    '　引数：第１引数：[in]比較するCWithPrintオブジェクト
	    '　戻値：True：同一　False：相違
	    '-----------------------------------------------------------------------------
	    Public Function Equals(ByVal objInfo As CWithPrint) As Boolean
	        Dim retObj As CWithPrint = objInfo

	        ' The comparison is ordinal. A Nothing argument, or a Nothing Enable on this object,
	        ' raises NullReferenceException.
	        If Me.Enable.Equals(retObj.Enable) = False Then
				Return False
			End If

			retObj = Nothing
			Return True
	    End Function
	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトをデフォルトに戻す
	    '　引数：なし
	    '　戻値：なし
	    '-----------------------------------------------------------------------------
	    Public Sub SetDefault()
	        myEnable = CWithPrint.ComOnOffEnabledOff
	    End Sub

	    <System.Xml.Serialization.XmlIgnoreAttribute()> _
	    Public Property IsEnable() As Boolean
	        Get
	            If (myEnable = CWithPrint.ComOnOffEnabledOn) Then
	                Return True
	            End If
	            Return False
	        End Get
	        Set(ByVal Value As Boolean)
	            ' Writing through IsEnable always stores exactly "On" or "Off", whatever text
	            ' Enable held before.
	            If (Value = True) Then
	                myEnable = CWithPrint.ComOnOffEnabledOn
	            Else
	                myEnable = CWithPrint.ComOnOffEnabledOff
	            End If
	        End Set
	    End Property

	End Class
End Namespace
