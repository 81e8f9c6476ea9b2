' Keeps an ordered, typed list of COpenapiApp entries over CollectionBase, which stores the items
' while the typed members cast them back out. Copy builds a new list of per-entry copies, and
' Equals checks for Nothing, then the count, then each entry in order.
Namespace AdminSetting.Permanent
	''' <summary>
	''' Openapi App List Class for parameter of permanent value
	''' </summary>
	''' <remarks></remarks>
	Public Class COpenapiAppList
		Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The cast cannot fail for items stored through these typed members; an index outside 0 to
        ''' Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.COpenapiApp
            Get
                Return CType(List(index), Parameter.COpenapiApp)
            End Get
            Set(ByVal value As Parameter.COpenapiApp)
				List(index) = value
			End Set
		End Property

        ''' <summary>
        ''' CollectionBase validation throws ArgumentNullException for Nothing, so Copy and Equals
        ''' never meet a Nothing entry; the result is the new index.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.COpenapiApp) As Integer
			Return List.Add(value)
		End Function

        ''' <summary>
        ''' These lookups use Object.Equals, which COpenapiApp does not override, so only the very
        ''' same instance is found.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.COpenapiApp) As Integer
			Return List.IndexOf(value)
		End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.COpenapiApp)
			List.Insert(index, value)
		End Sub

        Public Sub Remove(ByVal value As Parameter.COpenapiApp)
			List.Remove(value)
		End Sub

        Public Function Contains(ByVal value As Parameter.COpenapiApp) As Boolean
			Return List.Contains(value)
        End Function
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>New Object by deep copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiAppList
            Dim obj As New COpenapiAppList
            For intCounter As Integer = 0 To Me.Count - 1
                ' Per-entry Copy gives the new list its own objects, not shared references.
                obj.Add(Me.Item(intCounter).Copy)
            Next
            Return obj
        End Function

        ''' <summary>
        ''' Return true if the input object has same value as itself.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' An empty list equals another empty list; otherwise the same apps in another order
            ' count as different.
            For intCounter As Integer = 0 To Me.Count - 1
                If objInfo.Item(intCounter).Equals(Me.Item(intCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
End Namespace
