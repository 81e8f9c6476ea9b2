Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports System

Namespace Address.Parameter
	''' <summary>
	''' Send file mode object class
	''' </summary>
	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")>
	Public Class CSendFileMode
		''' <summary>
		''' Send filename
		''' </summary>
		Private myFilename As String = ""
		Public Property Filename() As String
			Get
				Return myFilename
			End Get
			Set(ByVal Value As String)
				myFilename = Value
			End Set
		End Property

		''' <summary>
		''' Output page mode
		''' "AllPage"   : Output all page in one file
		''' "PerPage"   : Output each page in each file
		''' </summary>
		Private myOutputPageMode As String = ""
		Public Property OutputPageMode() As String
			Get
				Return myOutputPageMode
			End Get
			Set(ByVal Value As String)
				myOutputPageMode = Value
			End Set
		End Property

		''' <summary>
		''' CSendFileMode constructor
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Clone
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CSendFileMode
			' Both fields are immutable strings, so the clone shares no mutable state with this
			' instance.
			Dim objInfo As New CSendFileMode()

			With objInfo
				.Filename = Filename
				.OutputPageMode = OutputPageMode
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Equals function
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSendFileMode) As Boolean
			' Comparison is ordinal and case-sensitive, so "perpage" does not match "PerPage". A
			' Nothing argument, or a field set to Nothing, throws NullReferenceException. This
			' overload is chosen only when the argument is typed CSendFileMode; calls through
			' Object still compare references.
			With objInfo
				If Not Filename.Equals(.Filename) Then
					Return False
				End If
				If Not OutputPageMode.Equals(.OutputPageMode) Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Set to default value
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			' Restores the same empty values a new instance starts with.
			myFilename = ""
			myOutputPageMode = ""
		End Sub
	End Class
End Namespace
