' Holds an ordered, typed list of CBySizeCounterInfo records on top of CollectionBase and names
' the known size codes in EComSizeCode. Copy and Equals go element by element through each
' record's Copy and Equals. GetByType finds the count for one size code.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfoList
		Inherits CollectionBase

		Public Enum EComSizeCode
			A3
			B4
			A4
			B5
			A5
			B6
			A6
			Fls1
			Fls2
			Fls3
			Fls4
			Fls5
			Fls6
			In11x17
			In8_1_2x14
			In8_1_2x11
			In7_1_4x10_1_2
			In5_1_2x8_1_2
			JapanesePostCard
			Unknown
		End Enum

        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(Me.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CBySizeCounterInfo does not override Object.Equals, so Remove, IndexOf and Contains
        ''' match only the very instance passed, not a record with equal fields. CollectionBase's
        ''' Remove throws ArgumentException when no instance matches.
        ''' </summary>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

		Public Function Copy() As CBySizeCounterInfoList
			Dim objList As New CBySizeCounterInfoList
			For i As Integer = 0 To Count - 1
				objList.Add(Me.Item(i).Copy())
			Next
			Return objList
		End Function

        ''' <summary>
        ''' Two lists holding the same records in a different order are not equal, because elements
        ''' are compared by position.
        ''' </summary>
        Public Function Equals(objInfo As CBySizeCounterInfoList) As Boolean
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
        ''' Matches on SizeCode, not PaperType. For example, In8_1_2x11 searches case-sensitively
        ''' for the text "In8_1_2x11", and the first hit's Count string is parsed as Int64. A result
        ''' of -1 means no record had that code.
        ''' </summary>
        Public Function GetByType(ByVal _Type As CBySizeCounterInfoList.EComSizeCode) As Int64
            Dim strType As String = _Type.ToString
            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).SizeCode.Equals(strType) = True) Then Return Convert.ToInt64(Me.Item(ii).Count)
            Next
            Return -1
        End Function

	End Class
End Namespace
