' Describes one hard disk as three text values (name, size and used amount), kept as strings and
' never parsed. Copy assigns each property to a new instance. Equals compares them in order with
' ordinal String.Equals and returns False at the first difference.
Namespace AdminInfo.Storage
	' ------------------------------------------------------------
	''' <summary>HardDisk</summary>
	' ------------------------------------------------------------
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV61.Device.AdminInfo.Storage")> Public Class CHardDisk
		Private myName As String = ""
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property
		Private mySize As String = ""
		Public Property Size() As String
			Get
				Return mySize
			End Get
			Set(ByVal Value As String)
				mySize = Value
			End Set
		End Property
		Private myUsed As String = ""
		Public Property Used() As String
			Get
				Return myUsed
			End Get
			Set(ByVal Value As String)
				myUsed = Value
			End Set
		End Property
		Public Sub New()
		End Sub
		Public Function Copy() As CHardDisk
			Dim objRes As New CHardDisk
			With objRes
				.Name = Me.Name
				.Size = Me.Size
				.Used = Me.Used
			End With
			Return objRes
		End Function
		''' <summary>
		''' This is only a typed overload and Object.Equals is not overridden, so collection lookups
		''' such as IndexOf still compare CHardDisk references. A Nothing argument raises
		''' NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
			With objInfo
				If Not Me.Name.Equals(.Name) Then
					Return False
				End If
				If Not Me.Size.Equals(.Size) Then
					Return False
				End If
				If Not Me.Used.Equals(.Used) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace

