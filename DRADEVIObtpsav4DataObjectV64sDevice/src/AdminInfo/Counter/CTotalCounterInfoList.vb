' Keeps an ordered, typed list of Parameter.CTotalCounterInfo records on top of CollectionBase,
' with typed wrappers around its untyped List. Copy and Equals walk the list index by index and
' hand each step to the record's own Copy and Equals, so order matters for equality. GetByType
' finds one counter by matching an enum name against each record's Type string and returns that
' record's count as Int64.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter")> Public Class CTotalCounterInfoList
		Inherits CollectionBase

		Public Enum ETotalCounterType2
			Total
			DuplexTotal
			Document
			Paper
			TotalLarge
			PrintPageTotal
			PaperSizeA3
			PaperSizeA4
			PaperSizeB4
			PaperSizeB5
			PaperSizeStatement
			PaperSizeLetter
			PaperSizeLegal
			PaperSizeLedger
			PaperSizeLong
			PaperSizeOther
			Nin12in1
			Nin14in1
			Nin1Other
			PaperTypeNormal
			PaperTypeNotDuplex
			PaperTypeUser
			PaperTypeOther
		End Enum

        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(Me.List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal value As Parameter.CTotalCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

		''' <summary>
		''' Each element goes through its own Copy, so the new list holds what Copy returns rather
		''' than the same references this list holds.
		''' </summary>
		Public Function Copy() As CTotalCounterInfoList
			Dim objList As New CTotalCounterInfoList
			For i As Integer = 0 To Count - 1
				objList.Add(Me.Item(i).Copy())
			Next
			Return objList
		End Function

        Public Function Equals(objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then
                Return False
            Else
                For ii As Integer = 0 To Count - 1
                    If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then Return False
                Next
            End If

            Return True
        End Function

        ''' <summary>
        ''' The enum member name is the search key, so PaperSizeA4 becomes "PaperSizeA4" and must
        ''' equal a record's Type exactly. The first match wins and later duplicates are ignored. A
        ''' result of -1 means no record matched.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64
            Dim strType As String = _Type.ToString
            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).Type.Equals(strType) = True) Then Return Convert.ToInt64(Me.Item(ii).Count)
            Next
            Return -1
        End Function

	End Class
End Namespace
