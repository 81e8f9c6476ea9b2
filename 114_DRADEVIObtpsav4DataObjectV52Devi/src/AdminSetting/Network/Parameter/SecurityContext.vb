' Defines one security context entry of three strings and a typed list of them built on
' CollectionBase. The list wraps the inner untyped list with typed access; its Copy and Equals
' visit entries by index, and its Equals relies on the entry's typed Equals.
Namespace AdminSetting.Network.Parameter
	<System.Xml.Serialization.XmlType(TypeName := "SecurityContext")> _
	Public Class CSecurityContext
		Private myServiceID As String
		Private myServiceName As String
		Private myLifeTime As String

		Public Const ServiceID_Printer		As String = "Printer"

		Public Const LifeTime_15m As String = "15m"
		Public Const LifeTime_30m As String = "30m"
		Public Const LifeTime_1h       As String = "1h"
		Public Const LifeTime_5h       As String = "5h"
		Public Const LifeTime_10h      As String = "10h"
		Public Const LifeTime_24h      As String = "24h"

		Public Property ServiceID() As String
			Get
				Return myServiceID
			End Get
			Set(ByVal Value As String)
				myServiceID = Value
			End Set
		End Property

		Public Property ServiceName() As String
			Get
				Return myServiceName
			End Get
			Set(ByVal Value As String)
				myServiceName = Value
			End Set
		End Property

		Public Property LifeTime() As String
			Get
				Return myLifeTime
			End Get
			Set(ByVal Value As String)
				myLifeTime = Value
			End Set
		End Property

		''' <summary>
		''' Defaults to the Printer service ID, an empty name and a 10h lifetime, so every field is
		''' non-Nothing for Equals.
		''' </summary>
		Public Sub New()
			myServiceID = ServiceID_Printer
			myServiceName = ""
			myLifeTime = LifeTime_10h
		End Sub

		Public Function Copy() As CSecurityContext
			Dim retInfo As New CSecurityContext
			With retInfo
				.ServiceID = Me.ServiceID
				.ServiceName = Me.ServiceName
				.LifeTime = Me.LifeTime
			End With
			Return retInfo
		End Function

		Public Function Equals(ByVal objInfo As CSecurityContext) As Boolean
			With objInfo
				If Me.ServiceID.Equals(.ServiceID) = False Then
					Return False
				End If
				If Me.ServiceName.Equals(.ServiceName) = False Then
					Return False
				End If
				If Me.LifeTime.Equals(.LifeTime) = False Then
					Return False
				End If
			End With

			Return True
		End Function

	End Class

	Public Class CSecurityContextList
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' Casts the stored object back to CSecurityContext; an index outside 0 to Count - 1 raises
		''' ArgumentOutOfRangeException from the inner list.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CSecurityContext
			Get
				Return CType(List(index), CSecurityContext)
			End Get
			Set(ByVal Value As CSecurityContext)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CSecurityContext) As Integer
			Return (List.Add(value))
		End Function

		''' <summary>
		''' IndexOf, Remove and Contains go through Equals(Object), which the typed Equals does not
		''' override, so the typed comparison plays no part in them.
		''' </summary>
		Public Function IndexOf(ByVal value As CSecurityContext) As Integer
			Return (List.IndexOf(value))
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CSecurityContext)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CSecurityContext)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CSecurityContext) As Boolean
			Return (List.Contains(value))
		End Function


		''' <summary>
		''' Builds a new list of copies made by CSecurityContext.Copy, so editing an entry in one
		''' list leaves the other untouched; a Nothing entry raises NullReferenceException.
		''' </summary>
		Public Function Copy() As CSecurityContextList
			Dim retList As New CSecurityContextList
			Dim i As Integer
			For i = 0 To Me.Count - 1
				retList.Add(Me(i).Copy())
			Next
			Return retList
		End Function

		''' <summary>
		''' Returns False for Nothing or a different count, then compares entries pairwise by index,
		''' so order matters: [A, B] and [B, A] are unequal even with the same entries.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CSecurityContextList) As Boolean
			If objInfo Is Nothing Then
				Return False
			ElseIf objInfo.Count <> Me.Count Then
				Return False
			Else
				Dim i As Integer
				For i = 0 To Me.Count - 1
					If objInfo.Item(i).Equals(Me.Item(i)) = False Then
						Return False
					End If
				Next
			End If

			Return True
		End Function

	End Class

End Namespace
