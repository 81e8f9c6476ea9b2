' Typed CollectionBase list of CCommonVersion entries. Copy builds an independent list from each
' entry's Copy, and Equals compares two lists position by position with the entries' own Equals.
Namespace Common
    Public Class CCommonSupportVersionList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Index must be 0 to Count - 1, else the inner list throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommonVersion
            Get
                Return CType(List.Item(index), CCommonVersion)
            End Get
            Set(ByVal Value As CCommonVersion)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CCommonVersion) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which CCommonVersion does not
        ''' override, so only the same instance is found, not an equal copy; removing one that is
        ''' absent throws ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommonVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCommonVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCommonVersion) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CCommonSupportVersionList
            Dim newObjInfo As New CCommonSupportVersionList

            For i As Integer = 0 To Me.Count - 1
                newObjInfo.Add(Me.Item(i).Copy())
            Next

            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order matters: the same versions in another order are unequal, and two empty lists
            ' are equal.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
End Namespace
