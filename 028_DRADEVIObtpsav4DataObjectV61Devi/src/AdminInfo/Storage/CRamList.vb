' Holds an ordered list of CRam objects on top of CollectionBase, with typed wrappers that pass
' straight through to the inner List. Copy builds a new list from each element's own Copy, and
' Equals compares two lists position by position. The XmlType attribute places the type in its own
' XML namespace for serialization.
Namespace AdminInfo.Storage

    ''' <summary>
	''' RAMリスト
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' An index outside 0 to Count - 1 makes the inner List throw
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CRam) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return Me.List.Contains(value)
        End Function

		''' <summary>
		''' データコピーを行う
		''' </summary>
		''' <returns></returns>
		''' <remarks>ディープコピーを行う</remarks>
        Public Function Copy() As CRamList
            Dim objTarget As New CRamList
            Dim i As Integer = 0

            ' Each element must be non-Nothing here, since its Copy is called directly; an empty
            ' list yields an empty new list.
            For i = 0 To Me.Count - 1
                objTarget.Add(Me.Item(i).Copy)
            Next

            Return objTarget
        End Function

		''' <summary>
		''' データが全てcompareDataと同じか比べる
		''' </summary>
		''' <param name="objInfo">比べる相手</param>
		''' <returns>true: 同じ false: 異なる</returns>
		''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean

            If (objInfo Is Nothing) Then Return False
            ' Lists of different length, such as 2 and 3 items, are unequal before any element is
            ' looked at.
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Elements are paired by index and the argument's element is the receiver, so the
                ' result depends on CRam.Equals and on the order of items.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

    End Class

End Namespace
