Namespace AdminSetting.Permanent.Parameter
	''' <remarks>CFaxSenderInfoリスト</remarks>
	<System.Serializable()> _
	Public Class CFaxSenderInfoList
		Inherits System.Collections.CollectionBase
		''' <summary>
		''' Typed, zero-based access to the entries. A bad index throws ArgumentOutOfRangeException.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CFaxSenderInfo
			Get
				Return CType(MyBase.List(index), CFaxSenderInfo)
			End Get
			Set(ByVal Value As CFaxSenderInfo)
				MyBase.List(index) = Value
			End Set
        End Property
        ''' <summary>
        ''' オブジェクトのディープコピーを行う
        ''' </summary>
        Public Function Copy() As CFaxSenderInfoList
            ' Deep copy entry by entry, so the new list shares no CFaxSenderInfo objects with this
            ' one.
            Dim newColInfo As New CFaxSenderInfoList()

            For i As Integer = 0 To Me.Count - 1
                newColInfo.Add(Me.Item(i).Copy)
            Next
            Return newColInfo
        End Function
		''' <summary>
		''' 一致判定を行う
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CFaxSenderInfoList) As Boolean
            ' A Nothing list counts as different instead of raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Entries are matched by position, so reordering makes the lists unequal. A
                ' Nothing entry in objInfo throws.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

		Public Function Add(ByVal value As CFaxSenderInfo) As Integer
			Return MyBase.List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CFaxSenderInfo) As Integer
			Return MyBase.List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CFaxSenderInfo)
			MyBase.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CFaxSenderInfo)
			MyBase.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CFaxSenderInfo) As Boolean
			Return MyBase.List.Contains(value)
		End Function

	End Class
End Namespace
