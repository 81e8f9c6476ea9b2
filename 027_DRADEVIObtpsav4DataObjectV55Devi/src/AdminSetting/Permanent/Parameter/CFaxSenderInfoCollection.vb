Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' CFaxSenderInfoコレクション
	''' </summary>
	<System.Serializable()> _
	Public Class CFaxSenderInfoCollection
		Inherits System.Collections.CollectionBase
		''' <summary>
		''' Typed, zero-based access. An index out of range throws ArgumentOutOfRangeException.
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
        Public Function Copy() As CFaxSenderInfoCollection
            ' Deep copy: each entry is copied through its own Copy. A Nothing entry would throw
            ' here.
            Dim newColInfo As New CFaxSenderInfoCollection()

            For i As Integer = 0 To Me.Count - 1
                newColInfo.Add(Me.Item(i).Copy)
            Next
            Return newColInfo
        End Function
		''' <summary>
		''' 一致判定を行う
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CFaxSenderInfoCollection) As Boolean
            ' Nothing compares unequal rather than throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Order matters: the same entries in another order are unequal. A Nothing entry in
                ' objInfo throws.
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
