' Holds five text settings, Enable, FullPaperSize, FixedRepeat, Width and Space, as an
' XML-serializable value. All five start as empty text. Copy duplicates them into a new instance,
' and Equals compares them in declaration order, stopping at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(Namespace := "DataObjectV54.Device.Address.Parameter")>Public Class CRepeat		'		<p> Repeat </p>
		Private myEnable As String
		Private myFullPaperSize As String
		Private myFixedRepeat As String
		''' <summary>
		''' Width and Space are stored as text, not numbers, so "10" and "10.0" count as different
		''' values in Equals.
		''' </summary>
		Private myWidth As String
		Private mySpace As String

		'********************Parameter Start******************************
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = value
			End Set
		End Property

		Public Property FullPaperSize() As String
			Get
				Return Me.myFullPaperSize
			End Get
			Set(ByVal Value As String)
				Me.myFullPaperSize = value
			End Set
		End Property

		Public Property FixedRepeat() As String
			Get
				Return Me.myFixedRepeat
			End Get
			Set(ByVal Value As String)
				Me.myFixedRepeat = value
			End Set
		End Property

		Public Property Width() As String
			Get
				Return Me.myWidth
			End Get
			Set(ByVal Value As String)
				Me.myWidth = value
			End Set
		End Property

		Public Property Space() As String
			Get
				Return Me.mySpace
			End Get
			Set(ByVal Value As String)
				Me.mySpace = value
			End Set
		End Property
		'********************Parameter End********************************

		Public Sub New()
			' Every field must be non-Nothing because Equals calls String.Equals on each of this
			' instance's values.
			Me.myEnable = ""
			Me.myFullPaperSize = ""
			Me.myFixedRepeat = ""
			Me.myWidth = ""
			Me.mySpace = ""
		End Sub

		Public Function Copy() as CRepeat
			Dim objInfo As New CRepeat	'Return Value
			With objInfo
				.Enable=Me.Enable
				.FullPaperSize=Me.FullPaperSize
				.FixedRepeat=Me.FixedRepeat
				.Width=Me.Width
				.Space=Me.Space
			End With
			Return objInfo
		End Function
		Overloads Function Equals(ByVal objInfo As CRepeat) as Boolean
			' objInfo must not be Nothing, because its properties are read directly and a Nothing
			' argument raises NullReferenceException.
			Dim tmpRepeat as CRepeat=objInfo		'ʂ

			' Each comparison is ordinal and case-sensitive.
			If Me.Enable.Equals(tmpRepeat.Enable) = false Then Return FAlse
			If Me.FullPaperSize.Equals(tmpRepeat.FullPaperSize) = false Then Return FAlse
			If Me.FixedRepeat.Equals(tmpRepeat.FixedRepeat) = false Then Return FAlse
			If Me.Width.Equals(tmpRepeat.Width) = false Then Return FAlse
			If Me.Space.Equals(tmpRepeat.Space) = false Then Return FAlse

			Return True
		End Function
    End Class

End Namespace
