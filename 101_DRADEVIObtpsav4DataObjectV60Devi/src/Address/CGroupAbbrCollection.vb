' Keeps an ordered list of CGroupAbbr entries on CollectionBase with typed accessors. Copying and
' comparison go entry by entry in index order, and the state methods scan entries for their
' EditFlag-derived state. ContainsKey looks for a group number after normalising both sides to at
' least two digits.
Namespace Address

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV60.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase


#Region "Constants"
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "公開関数"

#Region "オーバーライドされた関数(標準機能の追加･変更"
        ''' <summary>
        ''' An index outside 0 to Count-1 makes the inner list throw, and the stored object is cast
        ''' to CGroupAbbr on read.
        ''' </summary>
        Default Public Overloads Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List.Item(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List.Item(index) = Value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        Public Overloads Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function

#End Region

#Region "コピー･比較関数"
        Public Function Copy() As CGroupAbbrCollection

            Dim ObjCopy As New CGroupAbbrCollection

            '---データのコピー
            For i As Integer = 0 To Me.Count - 1
                ' The new collection receives each entry's Copy in the same order, so indices
                ' correspond.
                ObjCopy.Add(Me.Item(i).Copy)
            Next i

            Copy = ObjCopy
            ObjCopy = Nothing

        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False; otherwise entries are compared by index, so a
        ''' reordered but otherwise identical collection is unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean

            '---比較データが等しくない場合
            If objInfo Is Nothing Then
                Return False
            End If
            '---ぶら下がるデータ数が異なる場合
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            '---上記以外の場合は、全項目をチェック---
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i
            '---すべて等しい場合---
            Return True

        End Function

#End Region

#Region "実装関数:その他"
        ''' <summary>
        ''' Only Registered entries count; Modified or Appended entries are not included.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim _entryCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _entryCount += 1
                End If
            Next i
            Return _entryCount
        End Function
#End Region


#Region "実装関数:エラー回避＆状態取得"
        ''' <summary>
        ''' Stops at the first entry in error; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' The same short-circuit scan using each entry's IsEdited, so a Deleted entry makes it
        ''' True.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            '-----------------------------------------------------
            'キーとなる総記番号内容：CGroupAbbr.GroupAbbrNo
            '
            'PSD上の総記番号規約は以下のとおり。
            '   01から99の２桁の数字の文字列
            '   先頭はゼロで埋める ex. "03"
            'PSAの保持方法としては、入力補正機能(UDC)によって
            'PSDから交付された総記番号文字列をこの形式に
            '強制しているので、規約通りになっているはず。
            'しかし、設定メニュー以外でPSAの内容を
            '作成する機会で人為的な誤りがある可能性を
            'ケアする。
            '具体的には、総記番号がないケース(ex. "")や、
            'データ長の違うケース(ex."1", "001")である。
            '
            '誤りの可能性をシンプルに防ぐため、
            'DocBoxAbbr.Northフィールドが
            'Integer型から 文字列型 に変わったこともあり、
            '比較前のキーとなる文字列長は２桁ゼロパディングとする
            '
            '但し、null終端文字列などの形式的な誤りは対応せず
            'トラップする。
            '-----------------------------------------------------

            If target Is Nothing Then Return False
            ' A missing or empty target number returns False before the list is scanned.
            If target.GroupAbbrNo Is Nothing Then Return False
            If target.GroupAbbrNo.Equals("") Then Return False
            ' PadLeft only lengthens, so "3" becomes "03" and matches a stored "03" or "3", while
            ' "003" stays three characters and does not match "03".
            Dim key As String = target.GroupAbbrNo.PadLeft(2, "0"c)
            For i As Integer = 0 To Me.Count - 1
                Dim no As String = Me.Item(i).GroupAbbrNo
                ' Entries whose own number is Nothing or empty are skipped, and the first match
                ' returns True.
                If no IsNot Nothing AndAlso no <> "" AndAlso key.Equals(no.PadLeft(2, "0"c)) Then Return True
            Next i
            Return False
        End Function
#End Region

#End Region




    End Class

End Namespace
