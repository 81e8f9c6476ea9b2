' Wraps CollectionBase as a typed, ordered list of CAuthenticationUser for the XML element named
' AuthenticationUserList. Copy fills a new list with each element's own Copy in the same order.
' Equals rejects Nothing, then a different count, then compares element by element with
' CAuthenticationUser.Equals.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    '認証用ユーザリスト
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

        Public Sub New()

        End Sub

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException. CollectionBase
        ''' rejects Nothing on set, Add and Insert with ArgumentNullException, so every stored
        ''' element is a CAuthenticationUser.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Item = CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which CAuthenticationUser does
        ''' not override. They therefore find only the same instance, never one with equal field
        ''' values. Remove raises ArgumentException when the element is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Contains = List.Contains(value)
        End Function

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CAuthenticationUserList
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CAuthenticationUserList
            Dim iCnt As Integer
            'コピーする
            tmpData = New CAuthenticationUserList
            ' Because no element can be Nothing, each Copy call has a target; order is kept, so
            ' element i of the copy comes from element i here, and an empty list yields an empty
            ' copy.
            For iCnt = 0 To Me.Count - 1
                tmpData.Add(Me.Item(iCnt).Copy())
            Next
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能		: Equals
        '	機能説明: オブジェクトの内容比較
        '	返り値	: True :同じ内容の場合
        '	　　　　: False:異なる内容の場合
        '	引数		: objInfo:比較対象のオブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            Equals = False
            'ローカル変数の宣言
            Dim iCnt As Integer

            'オブジェクトの検査
            If objInfo Is Nothing Then
                Exit Function
            End If

            '配列数の検査
            If objInfo.Count <> Me.Count Then
                Exit Function
            End If
            '要素の検査
            For iCnt = 0 To Me.Count - 1
                ' The comparison is positional, so lists holding the same users in a different
                ' order are unequal. Two empty lists are equal.
                If objInfo.Item(iCnt).Equals(Item(iCnt)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True

        End Function

    End Class

End Namespace
