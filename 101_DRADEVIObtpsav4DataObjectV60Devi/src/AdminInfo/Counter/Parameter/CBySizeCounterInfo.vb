' Describes one per-size counter entry: an index, a size code, a paper type and a count, all kept
' as strings that start empty. It also defines twenty constants, CUSTOMPAPER1 to CUSTOMPAPER20,
' each holding its own name in mixed case, such as "CustomPaper12". Copy clones the four fields
' onto a new object, and Equals checks them in declaration order, stopping at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter.Parameter")> _
	Public Class CBySizeCounterInfo
		''' <summary>CustomPaper1</summary>
		Public Const CUSTOMPAPER1 As String = "CustomPaper1"
		''' <summary>CustomPaper2</summary>
		Public Const CUSTOMPAPER2 As String = "CustomPaper2"
		''' <summary>CustomPaper3</summary>
		Public Const CUSTOMPAPER3 As String = "CustomPaper3"
		''' <summary>CustomPaper4</summary>
		Public Const CUSTOMPAPER4 As String = "CustomPaper4"
		''' <summary>CustomPaper5</summary>
		Public Const CUSTOMPAPER5 As String = "CustomPaper5"
		''' <summary>CustomPaper6</summary>
		Public Const CUSTOMPAPER6 As String = "CustomPaper6"
		''' <summary>CustomPaper7</summary>
		Public Const CUSTOMPAPER7 As String = "CustomPaper7"
		''' <summary>CustomPaper8</summary>
		Public Const CUSTOMPAPER8 As String = "CustomPaper8"
		''' <summary>CustomPaper9</summary>
		Public Const CUSTOMPAPER9 As String = "CustomPaper9"
		''' <summary>CustomPaper10</summary>
		Public Const CUSTOMPAPER10 As String = "CustomPaper10"
		''' <summary>CustomPaper11</summary>
		Public Const CUSTOMPAPER11 As String = "CustomPaper11"
		''' <summary>CustomPaper12</summary>
		Public Const CUSTOMPAPER12 As String = "CustomPaper12"
		''' <summary>CustomPaper13</summary>
		Public Const CUSTOMPAPER13 As String = "CustomPaper13"
		''' <summary>CustomPaper14</summary>
		Public Const CUSTOMPAPER14 As String = "CustomPaper14"
		''' <summary>CustomPaper15</summary>
		Public Const CUSTOMPAPER15 As String = "CustomPaper15"
		''' <summary>CustomPaper16</summary>
		Public Const CUSTOMPAPER16 As String = "CustomPaper16"
		''' <summary>CustomPaper17</summary>
		Public Const CUSTOMPAPER17 As String = "CustomPaper17"
		''' <summary>CustomPaper18</summary>
		Public Const CUSTOMPAPER18 As String = "CustomPaper18"
		''' <summary>CustomPaper19</summary>
		Public Const CUSTOMPAPER19 As String = "CustomPaper19"
		''' <summary>CustomPaper20</summary>
		Public Const CUSTOMPAPER20 As String = "CustomPaper20"

		''' <summary>
		''' Index is text rather than an Integer, so Equals treats "1" and "01" as different
		''' entries, and no range is enforced here.
		''' </summary>
		Private myIndex As String = ""
		Private mySizeCode As String = ""
		Private myPaperType As String = ""
		''' <summary>
		''' Count is also text. A caller that needs a number must parse it, and the empty default is
		''' not a valid integer, so Convert.ToInt64 on it throws FormatException.
		''' </summary>
		Private myCount As String = ""

		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal Value As String)
				mySizeCode = Value
			End Set
		End Property

		Public Property PaperType() As String
			Get
				Return myPaperType
			End Get
			Set(ByVal Value As String)
				myPaperType = Value
			End Set
		End Property

		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		''' <summary>
		''' The copy refers to the same string instances. Strings cannot be changed in place, so a
		''' later assignment on either object does not affect the other.
		''' </summary>
		Public Function Copy() As CBySizeCounterInfo

			Dim objCopy As New CBySizeCounterInfo()

			With objCopy
				.Index = Me.Index
				.SizeCode = Me.SizeCode
				.PaperType = Me.PaperType
				.Count = Me.Count
			End With

			Return objCopy

		End Function

		''' <summary>
		''' All four fields must match exactly and case-sensitively. Two entries with the same
		''' SizeCode but a different Index are unequal, and objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean

			With objInfo
				If Me.Index.Equals(.Index) Then
				Else
					Return False
				End If
				If Me.SizeCode.Equals(.SizeCode) Then
				Else
					Return False
				End If
				If Me.PaperType.Equals(.PaperType) Then
				Else
					Return False
				End If
				If Me.Count.Equals(.Count) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function

	End Class
End Namespace
