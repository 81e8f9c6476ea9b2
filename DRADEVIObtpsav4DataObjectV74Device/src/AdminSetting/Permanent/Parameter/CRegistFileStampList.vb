' Keeps a typed CollectionBase list of CRegistFileStamp. The typed members forward to the inner
' List, Copy deep-copies each stamp with CRegistFileStamp.Copy, and Equals compares the counts and
' then the stamps pairwise in order.
Namespace AdminSetting.Permanent.Parameter

    Public Class CRegistFileStampList
        Inherits CollectionBase

#Region "Methods"

        Public Default Property Item(ByVal index As Integer) As CRegistFileStamp
            Get
                Return CType(List.Item(index), CRegistFileStamp)
            End Get
            Set(ByVal Value As CRegistFileStamp)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRegistFileStamp) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer

            ' Lookup uses Object.Equals, which CRegistFileStamp leaves as reference identity. A
            ' stamp with equal values in a different instance is therefore not found, and Contains
            ' and Remove behave the same way.
            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CRegistFileStamp)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CRegistFileStamp) As Boolean

            Return (List.Contains(value))

        End Function

        Public Function Copy() As CRegistFileStampList
            Dim objCopy As New CRegistFileStampList

            For i As Integer = 0 To Count - 1
                ' Every stamp in the result is a fresh copy with its own ImageSize, so editing the
                ' copied list never reaches these stamps.
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return (objCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRegistFileStampList) As Boolean

            ' Two empty lists compare equal, while Nothing compares unequal to any list.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function


#End Region

    End Class

End Namespace
