' A typed CollectionBase list of CRam that CStorage holds as its RamList. Add returns the index
' the inner list assigns, and the indexer casts items back to CRam. Copy rebuilds the list in
' order from CRam.Copy of each element. Equals checks the count first and then compares each
' position with CRam.Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' RAM种别
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(List.Item(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matching here uses Object.Equals, which CRam leaves as reference equality, so a copied
        ''' CRam is not found in the original list.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CRamList
            Dim objNew As CRamList = New CRamList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy())
            Next i
            Return objNew
        End Function

        ''' <summary>
        ''' A Nothing argument gives False. Order counts: a list holding A then B compared against B
        ''' then A fails at index 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next i
            Return True
        End Function

    End Class
End Namespace
