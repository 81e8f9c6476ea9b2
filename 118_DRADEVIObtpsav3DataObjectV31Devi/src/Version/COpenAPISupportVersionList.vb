' Typed wrapper over CollectionBase that keeps COpenAPISupportVersion entries in insertion order
' and adds a deep Copy and an element-wise Equals.
Namespace Version

    ''' <summary>
    ''' [Class] 対応バージョン(OpenAPI)(配列)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Version")> Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The index must lie in 0 to Count-1, or the underlying list throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return CType(List.Item(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                List.Item(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the zero-based position where the entry was stored.
        ''' </summary>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner list, which matches by Object.Equals
        ''' rather than the typed Equals overload. The entry class does not override Object.Equals,
        ''' so matching is by reference, and a separate entry with equal contents is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            Dim objNew As New COpenAPISupportVersionList

            ' Each entry is copied through its own Copy, so the result shares no entries with this
            ' list; an empty list gives an empty copy.
            For i As Integer = 0 To (Me.Count - 1) Step 1
                objNew.Add(Me(i).Copy)
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' A count mismatch ends the check early. Lists of equal length must then match entry
            ' by entry at the same positions, so order matters.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To (Me.Count - 1) Step 1
                ' Calls the typed overload on objInfo's entry, passing this list's entry at the
                ' same index.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True

        End Function
    End Class
End Namespace
