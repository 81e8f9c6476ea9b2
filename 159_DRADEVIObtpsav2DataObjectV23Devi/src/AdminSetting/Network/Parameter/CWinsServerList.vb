' Typed collection of CWinsServer built on CollectionBase, whose inner List stores the items; the
' wrappers only cast to and from CWinsServer. Copy and Equals work item by item through
' CWinsServer's own Copy and Equals. The two lookup functions scan for the first server whose
' Index or Priority text matches.
Namespace AdminSetting.Network.Parameter
       <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    	Public Class CWinsServerList
    		Inherits System.Collections.CollectionBase

    		' Constructor
    		Public Sub New()

    		End Sub

    		Public Default Property Item(ByVal index As Integer) As CWinsServer
    			Get
    				Return DirectCast(List(index), CWinsServer)
    			End Get
    			Set(ByVal Value As CWinsServer)
    				List(index) = Value
    			End Set
    		End Property

    		Public Function Add(ByVal value As CWinsServer) As Integer
    			Return (List.Add(value))
    		End Function

    		''' <summary>
    		''' List uses Object.Equals, which CWinsServer does not override, so IndexOf, Contains
    		''' and Remove match only the same instance. A Copy of a server is not found.
    		''' </summary>
    		Public Function IndexOf(ByVal value As CWinsServer) As Integer
    			Return (List.IndexOf(value))
    		End Function

    		Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
    			List.Insert(index, value)
    		End Sub

    		Public Sub Remove(ByVal value As CWinsServer)
    			List.Remove(value)
    		End Sub

    		Public Function Contains(ByVal value As CWinsServer) As Boolean
    			Return (List.Contains(value))
    		End Function

    		' Support Function
    		Public Function Copy() As CWinsServerList
    			Dim cpList As CWinsServerList = New CWinsServerList
    			For i As Integer = 0 To Me.Count - 1 Step 1
    				cpList.Add(Me(i).Copy)
    			Next i
    			Copy = cpList
    		End Function

    		Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean
    			If objInfo Is Nothing Then
    				Return (False)
    			End If
    			' Comparison is positional: lists holding the same two servers in swapped order
    			' give False.
    			If objInfo.Count <> Me.Count Then
    				Return (False)
    			End If
    			For i As Integer = 0 To Me.Count - 1 Step 1
    				If objInfo.Item(i).Equals(Me.Item(i)) = False Then
    					Return (False)
    				End If
    			Next i
    			Return (True)
    		End Function

    		Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
    			For i As Integer = 0 To Me.Count - 1 Step 1
    				' Index is the server's own string property, not its position. Where two
    				' servers share an Index the first one wins, and no match returns Nothing.
    				If Me.Item(i).Index = _Index Then
    					Return Me.Item(i)
    				End If
    			Next
    			Return Nothing
    		End Function

    		Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
    			For i As Integer = 0 To Me.Count - 1 Step 1
    				If Me.Item(i).Priority = _Priority Then
    					Return Me.Item(i)
    				End If
    			Next
    			Return Nothing
    		End Function
    	End Class
End Namespace
