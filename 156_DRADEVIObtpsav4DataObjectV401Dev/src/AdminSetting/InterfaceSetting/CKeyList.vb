' Ordered list of CKey entries on a CollectionBase, used as CWep.KeyList and serialized in the
' InterfaceSetting XML namespace. Copy clones each key through CKey.Copy, and Equals compares two
' lists first by length and then key by key through CKey.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return CType(List.Item(index), CKey)
            End Get
            Set(ByVal Value As CKey)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Public Function"
        ''' <summary>
        ''' Returns the new key's zero-based position, which equals Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CKey) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' CKey keeps the inherited Object.Equals, so IndexOf, Contains and Remove find only the
        ''' same instance, not a key with equal fields.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CKey) As Boolean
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
        Public Function Copy() As CKeyList
            Dim myCopy As New CKeyList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Cloning each key means edits to the copy's keys do not reach this list.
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
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If
            ' A length mismatch returns False at once, and two empty lists are equal.
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Keys are compared by position, so reordering the keys makes the lists unequal
                ' even when the contents are the same.
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
#End Region

    End Class

End Namespace
