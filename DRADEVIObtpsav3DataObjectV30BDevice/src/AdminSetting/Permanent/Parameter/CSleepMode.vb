' Holds a sleep-mode on/off state stored as text and a time value stored as text, with Copy and
' Equals covering both. IsEnable gives a Boolean view of the stored state and is excluded from
' XML. DispValue gives a display form of the time.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    	<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    	Public Class CSleepMode

    		''' <summary>
    		''' The state is kept as the text "True" or "False" for XML. IsEnable reads and writes
    		''' this same field.
    		''' </summary>
    		Private myEnable As String = "False"
    		''' <summary>
    		''' 状態
    		''' 値はTrue,Falseの文字列
    		''' </summary>
    		Public Property Enable() As String
    			Get
    				Return (myEnable)
    			End Get
    			Set(ByVal value As String)
    				myEnable = value
    			End Set
    		End Property

    		Private myValue As String = ""
    		''' <summary>
    		''' 時間
    		''' </summary>
    		Public Property Value() As String
    			Get
    				Return (myValue)
    			End Get
    			Set(ByVal value As String)
    				myValue = value
    			End Set
    		End Property


    #Region "複写処理"
    		''' <summary>
    		''' 複写処理
    		''' </summary>
    		''' <returns>複写された自身のクローン</returns>
    		''' <remarks></remarks>
    		Public Function Copy() As CSleepMode
    			Dim tmp As New CSleepMode

    			With tmp
    				.Enable = Enable
    				.Value = Value
    			End With

    			Return (tmp)
    		End Function

    		''' <summary>
    		''' 比較処理
    		''' </summary>
    		''' <param name="objInfo">比較対象</param>
    		''' <returns>True:内容一致 False:内容不一致</returns>
    		''' <remarks></remarks>
    		Public Function Equals(ByVal objInfo As CSleepMode) As Boolean

    			With objInfo
    				If (Not (Enable.Equals(.Enable))) Then Return (False)
    				If (Not (Value.Equals(.Value))) Then Return (False)
    			End With

    			Return (True)
    		End Function
    #End Region


    		<XmlIgnore()> _
    		Public Property IsEnable() As Boolean
    			Get
    				' String-to-Boolean conversion accepts "True" or "False" in any case, and
    				' numeric text where "0" is False. Any other text throws InvalidCastException.
    				Return (CType(myEnable, Boolean))
    			End Get
    			Set(ByVal value As Boolean)
    				' The setter always stores "True" or "False", so XML output stays in that
    				' form.
    				myEnable = CType(value, String)
    			End Set
    		End Property
    		Public Function DispValue() As String
    			' Non-numeric text, including "", displays as "0". For example, "15" returns "15"
    			' and "abc" returns "0".
    			If Not (IsNumeric(myValue)) Then
    				Return ("0")
    			Else
    				Return (myValue.ToString())
    			End If
    		End Function
    	End Class
End Namespace
