' Stores COpenapiApplicationEntry objects in order on CollectionBase, in a shape that
' XmlSerializer can handle as a collection. The XmlType attribute gives the type its XML name, the
' integer indexer supplies items when writing, and Add refills the list when reading. Copy and
' Equals walk the entries by index, so order matters to both. Copy clones each entry with its
' Copy, and Equals pairs entries by position using COpenapiApplicationEntry.Equals, which compares
' Index and Name.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    <XmlType(TypeName:="OpenapiApplicationEntryList")>
    Public Class COpenapiApplicationEntryList : Inherits CollectionBase

        '=================================================================
        '	メソッド名 : COpenapiApplicationEntryList
        '
        '	機能       : デフォルトコンストラクタ
        '
        '	備考       :
        '=================================================================
        '*****************************************************************
        'Constructor
        Public Sub New()
        End Sub

        '=================================================================
        '	メソッド名 : Item
        '
        '	機能       : コレクションのインデックス操作（属性設定）
        '
        '	備考       :
        '=================================================================
        <XmlElement(ElementName:="OpenapiApplicationEntry")>
        Default Public Property Item(ByVal index As Integer) As COpenapiApplicationEntry
            Get
                ' Throws ArgumentOutOfRangeException for an index outside 0 to Count - 1.
                Return CType(List(index), COpenapiApplicationEntry)
            End Get
            Set(ByVal Value As COpenapiApplicationEntry)
                ' CollectionBase validation rejects Nothing with ArgumentNullException, and the
                ' slot must already exist.
                List(index) = Value
            End Set
        End Property

        '=================================================================
        '	メソッド名 : Add
        '
        '	機能       : コレクションオブジェクトを追加する
        '
        '	備考       :
        '=================================================================
        Public Function Add(ByVal value As COpenapiApplicationEntry) As Integer
            ' Returns the new entry's index, which equals the Count before the call. Nothing is
            ' refused with ArgumentNullException.
            Return List.Add(value)
        End Function

        '=================================================================
        '	メソッド名 : IndexOf
        '
        '	機能       : コレクションのインデックスを取得する
        '
        '	備考       :
        '=================================================================
        Public Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
            ' ArrayList matches through Equals(Object). The typed Equals(COpenapiApplicationEntry)
            ' that compares Index and Name is not the method called here. Returns -1 when nothing
            ' matches.
            Return List.IndexOf(value)
        End Function

        '=================================================================
        '	メソッド名 : Insert
        '
        '	機能       : コレクションのインデックスにオブジェクトを追加する
        '
        '	備考       :
        '=================================================================
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
            ' Later entries move up one. An index equal to Count appends, and other out-of-range
            ' values throw ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        '=================================================================
        '	メソッド名 : Remove
        '
        '	機能       : コレクションからオブジェクトを削除する
        '
        '	備考       :
        '=================================================================
        Public Sub Remove(ByVal value As COpenapiApplicationEntry)
            ' Removes the first match only. An absent entry throws ArgumentException, and Nothing
            ' throws ArgumentNullException.
            List.Remove(value)
        End Sub

        '=================================================================
        '	メソッド名 : Contains
        '
        '	機能       : コレクションに存在するか確認する
        '
        '	備考       :
        '=================================================================
        Public Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
            ' Uses the same Equals(Object) matching as IndexOf, not the Index and Name comparison.
            Return List.Contains(value)
        End Function

        '=================================================================
        '	メソッド名 : Copy
        '
        '	機能       : オブジェクトのコピー
        '
        '	備考       :
        '=================================================================
        Public Function Copy() As COpenapiApplicationEntryList

            Dim objInfo As New COpenapiApplicationEntryList
            Dim i As Integer

            ' An empty list skips the loop and yields an empty copy.
            For i = 0 To Me.Count - 1
                ' Each entry's Copy gives the new list fresh entries holding the same Index and
                ' Name, in the same order.
                objInfo.Add(Me.Item(i).Copy())
            Next

            Copy = objInfo
        End Function

        '=================================================================
        '	メソッド名 : Equals
        '
        '	機能       : オブジェクトの比較
        '
        '	備考       :
        '=================================================================
        Public Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean

            ' Nothing is never equal, even to an empty list.
            If objInfo Is Nothing Then Return False

            ' Different counts return False before any entry is compared.
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Entries are paired by position and compared on Index and Name, so the same
                ' entries in another order are unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            ' Every pair matched. Two empty lists are equal.
            Return True

        End Function

    End Class

End Namespace
