' Provides a typed list of CVersion items over CollectionBase, with a per-element Copy and an
' ordered, element-wise Equals. Add, Insert, Remove, IndexOf and the indexer pass straight to the
' inner list, so indices and ordering follow its rules.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
<XmlType(Namespace:="DataObjectV54.Device.AdminSetting.DetailInfo")> _
Public Class CVersionCollection
    Inherits CollectionBase

#Region "Property"
    Default Public Property Item(ByVal index As Integer) As CVersion
        Get
            ' Casts the stored object back to CVersion; an index outside 0 to Count - 1 throws
            ' from the inner list.
            Return CType(List.Item(index), CVersion)
        End Get
        Set(ByVal value As CVersion)
            List.Item(index) = value
        End Set
    End Property
#End Region

    Public Function Add(ByVal value As CVersion) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CVersion) As Integer
        Return (List.IndexOf(value))
    End Function


    Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
        List.Insert(index, value)
    End Sub


    Public Sub Remove(ByVal value As CVersion)
        List.Remove(value)
    End Sub


    Public Function Contains(ByVal value As CVersion) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' インスタンスのコピーメソッド
    ''' </summary>
    ''' <returns>インスタンスのコピー</returns>
    ''' <remarks>If create instance from this constructor, you can automaticaly copy instance.</remarks>
    Public Function Copy() As CVersionCollection
        Dim objInfo As New CVersionCollection
        Dim index As Integer
        ' Fills the new collection with each element's Copy result in the same order. An empty
        ' collection gives an empty copy.
        For index = 0 To Count - 1
            objInfo.Add(Me.Item(index).Copy())
        Next

        Return objInfo
    End Function

    ''' <summary>
    ''' Dataobjectの等価性メソッド
    ''' </summary>
    ''' <param name="objInfo">CuseになるオブジェクトType</param>
    ''' <returns>True:一致   False:不一致</returns>
    ''' <remarks>If match properties both A & B properties return true.</remarks>
    Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
        ' Nothing or a different count fails fast, before any element is compared.
        If (objInfo Is Nothing) Then
            Return False
        ElseIf objInfo.Count <> Count Then
            Return False
        End If

        Dim index As Integer
        For index = 0 To Count - 1
            ' Order matters here: [A, B] and [B, A] are unequal even with the same items. The call
            ' runs on objInfo's element, so that element must not be Nothing.
            If Not objInfo.Item(index).Equals(Item(index)) Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
