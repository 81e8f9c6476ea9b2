' Holds CTray objects in order under the XML type name TrayList, with typed wrappers over the
' CollectionBase inner list. Copy clones every tray through CTray.Copy, and Equals compares trays
' in pairs through CTray.Equals.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
        Inherits CollectionBase
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                Return CType(List.Item(index), CTray)
            End Get
            Set(ByVal Value As CTray)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTray) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' CTray does not override Object.Equals, so IndexOf, Contains and Remove match only the
        ''' very same instance; a copied tray with identical fields is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTray) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return (List.Contains(value))
        End Function
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CTrayCollection
            Dim myCopy As New CTrayCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is cloned, so the two collections share no CTray objects.
                myCopy.Add(Me.Item(i).Copy())
            Next
            Return (myCopy)
        End Function
        '**********************************************************
        '
        '機能：与えられた値が現在の値に等しいかを返す
        '
        '引数：objInfo - 比較対象
        '
        '戻り値：True - 等しい
        '　　　　False - 等しくない
        '
        '**********************************************************
        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If
            ' Lists of different lengths are unequal before any tray is compared, and two empty
            ' lists compare equal.
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Trays are matched by position, so the same trays in a different order make the
                ' lists unequal.
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
    End Class
End Namespace
