' Typed collection of CTonerStatus on top of CollectionBase, whose typed wrappers cast through the
' base List. Copy and Equals go element by element in index order using each CTonerStatus's own
' Copy and Equals, so order is part of equality.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>トナー情報リストクラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV401.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits CollectionBase

#Region " プロパティ "

        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        Public Function Add(ByVal value As CTonerStatus) As Integer
            ' CollectionBase rejects Nothing here with ArgumentNullException, so every stored
            ' element can be copied and compared.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            ' Lookup uses Object.Equals(Object), which CTonerStatus's typed Equals does not
            ' override, so a value-equal copy gives -1.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTonerStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return (List.Contains(value))
        End Function


        Public Function Copy() As CTonerStatusList
            Dim retObj As New CTonerStatusList
            For i As Integer = 0 To Me.Count - 1
                ' Deep copy: each element is duplicated by CTonerStatus.Copy, and Add keeps the
                ' original order.
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        Public Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                ' Compares element i of both lists, so the same entries in a different order are
                ' unequal; e.g. Color [Black, Cyan] against [Cyan, Black] returns False at i = 0.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region


    End Class
End Namespace
