' Holds one sleep mode setting as two strings, with the XML namespace given by the XmlType
' attribute. Enable stores Boolean text: it starts as "False", and IsEnable reads and writes the
' same field through CBool and CStr. Value holds free text, and DispValue turns it into "0"
' whenever it is not numeric. Copy and Equals work field by field on the raw strings, not on the
' converted views.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' スリープモードデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CSleepMode

#Region "プロパティ"
		''' <summary>
		''' Enable：Enable=Trueのとき、スリープ移行時間は、DisplayValueの値を採用する。
		''' Enable=Falseのとき、スリープ移行時間は、内部保持時間を採用する
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property

		''' <summary>
		''' DisplayValue
		''' </summary>
		''' <remarks></remarks>
		Private myValue As String
		Public Property Value() As String
			Get
				Return Me.myValue
			End Get
			Set(ByVal Value As String)
				Me.myValue = Value
			End Set
		End Property
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Enable starts as "False" so that IsEnable's CBool succeeds on a new object, and
			' Value starts empty, which DispValue reports as "0".
			Me.myEnable = "False"
			Me.myValue = ""
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーしたClass</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSleepMode
            ' Both fields are immutable strings, so assigning them is enough to give the copy
            ' state of its own.
            Dim Ret As New CSleepMode
			With Ret
				.Enable = Me.Enable
				.Value = Me.Value
			End With
			Return Ret
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' 等価判定
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>等価 True / 非等価 False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSleepMode) As Boolean
			With objInfo
				' Strings compare ordinally, so "False" and "false" are unequal here even though
				' IsEnable reads both as False. A Nothing argument, or a Nothing field on this
				' side, raises NullReferenceException.
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Value.Equals(.Value) = False Then Return False
			End With
			Return True
        End Function
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Enable：Enable=Trueのとき、スリープ移行時間は、DisplayValueの値を採用する。
        ''' Enable=Falseのとき、スリープ移行時間は、内部保持時間を採用する
        ''' </summary>
        ''' <remarks>初期値：'False'</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text. Any other value
                ' set through Enable, such as "", throws InvalidCastException here.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr always writes the capitalised "True" or "False", which is the form Equals
                ' compares against.
                Me.myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' DisplayValue
        ''' </summary>
        ''' <returns>数値でない場合は"0"</returns>
        ''' <remarks></remarks>
        Public Function DispValue() As String
            ' Numeric text such as "1.5" is returned unchanged; any other text, including the
            ' empty initial value, yields "0".
            If IsNumeric(Me.myValue) = False Then
                Return "0"
            Else
                Return Me.myValue.ToString
            End If
        End Function
#End Region

    End Class
End Namespace
