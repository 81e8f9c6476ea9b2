' Stores the targets of one constraint as an ordered CollectionBase of CTargetInf, with typed Add,
' Insert, Remove, IndexOf and Contains forwarding to the protected List. Copy returns a new list
' holding a copy of each target at the same position. Equals reports True only when both lists
' have the same length and each pair at the same index is equal under CTargetInf.Equals.
' XmlSerializer uses the indexer and Add to write and rebuild the list.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CTargetList
        Inherits CollectionBase
        '*****************************************************************************************************************
        '* コンストラクター：CTargetList
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Valid indexes run from 0 to Count - 1; others make the underlying list throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CTargetInf
            Get
                Item = CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property
        '*****************************************************************************************************************
        '* 関数名     : 追加
        '* 引数       : 追加オブジェクト
        '* 戻り値     : 追加位置
        '*****************************************************************************************************************
        Public Function Add(ByVal value As CTargetInf) As Integer
            ' The returned index equals the Count before the call, for example 0 for the first
            ' target.
            Return (List.Add(value))
        End Function

        '*****************************************************************************************************************
        '* 関数名     : IndexOf
        '* 戻り値     : Integer
        '* 機能       : 指定する値の位置を検索します
        '*****************************************************************************************************************
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            ' The search uses Object.Equals, which is reference identity for CTargetInf, so a
            ' target built separately with equal fields returns -1.
            Return (List.IndexOf(value))
        End Function

        '*****************************************************************************************************************
        '* 関数名     : Insert
        '* 引数       : index 配列の位置、value 指定オブジェクト 
        '* 機能       : 指定位置に項目を挿入します
        '*****************************************************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            ' The index may range from 0 to Count; inserting at Count appends, and items at or
            ' after index move up by one.
            List.Insert(index, value)
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Remove
        '* 機能       : 指定オブジェクトの項目を削除します
        '*****************************************************************************************************************
        Public Sub Remove(ByVal value As CTargetInf)
            ' Only the identical instance is removed; an equal but different instance is not
            ' found, and CollectionBase throws ArgumentException.
            List.Remove(value)
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Contains
        '* 引数       : value 指定オブジェクト 
        '* 機能       : 指定オブジェクトを含んでいるか否かを検証します
        '*****************************************************************************************************************
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            ' Matches by reference, as IndexOf does.
            Return (List.Contains(value))
        End Function

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CTargetList
            '-- Local Data--
            Dim tmpInfo As New CTargetList
            '-- Copy Function --
            Dim i As Integer
            ' Runs zero times on an empty list, which yields an empty copy.
            For i = 0 To (Count - 1) Step 1
                ' Copy is called without parentheses, which VB allows for a parameterless
                ' function; each target is cloned, not shared.
                tmpInfo.Add(Me.Item(i).Copy)
            Next
            '-- Copy Function End --
            Return tmpInfo
            '-- -- -- -- -- -- -- --
        End Function


        '*****************************************************************************************************************
        '* 関数名     : Equals
        '* 戻り値     : True..  objInfoと自クラスは等しい
        '              : False... objInfoと自クラスは異なる
        '* 機能       : 任意クラスと自クラスの同値確認
        '*****************************************************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            ' A Nothing argument returns False before any member is read.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To (Me.Count) - 1 Step 1
                ' The argument's element is the receiver here, so CTargetInf.Equals runs on
                ' objInfo's target; a mismatch at index 0 returns without visiting later items.
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then Return False
            Next
            Return True
        End Function
        '*****************************************************************************************************************
    End Class
End Namespace
