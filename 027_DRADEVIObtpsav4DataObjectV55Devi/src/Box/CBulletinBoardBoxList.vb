' Keeps a typed list of CBoxInfo on top of CollectionBase, serialized in the
' DataObjectV55.Device.Box namespace. Its members cast to and from CBoxInfo, Copy clones each box,
' and Equals compares boxes pairwise by position.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV55.Device.Box")> Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        Public Sub New()
        End Sub

#Region "Methods"
        ''' <summary>
        ''' The getter casts the stored object. An index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each box goes through CBoxInfo.Copy, which does not carry EditFlag, so the copied boxes
        ''' come back NotRegistered.
        ''' </summary>
        Public Function Copy() As CBulletinBoardBoxList
            Dim retObj As New CBulletinBoardBoxList
            For i As Integer = 0 To Count - 1
                retObj.Add(Item(i).Copy)
            Next
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' Nothing or a different count gives False. Order matters, and CBoxInfo.Equals ignores
            ' EditFlag.
            If (objInfo Is Nothing) Then Return False
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1 Step 1
                If Not (objInfo(i).Equals(Item(i))) Then Return False
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
