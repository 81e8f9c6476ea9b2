' Keeps an ordered, typed list of CModeCounterInfo entries on top of CollectionBase, so callers
' can add, insert, find and remove entries without casts, and XmlSerializer can treat the list as
' a collection. Copy builds a new list of copied entries. Equals compares two lists position by
' position, using each entry's own Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfoList
		Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match entries by reference, because the entry type's Equals
        ''' takes a typed argument and does not override Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is copied, so editing the result leaves this list's entries untouched.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim objList As New CModeCounterInfoList
            For i As Integer = 0 To Count - 1
                objList.Add(Me.Item(i).Copy())
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False, and two empty lists are equal. Order matters:
        ''' [A, B] compared against [B, A] fails at index 0 unless A and B match.
        ''' </summary>
        Public Function Equals(objInfo As CModeCounterInfoList) As Boolean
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

	End Class
End Namespace
