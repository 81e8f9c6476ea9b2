' Keeps an ordered list of CWorkingDay on CollectionBase, with the same typed list operations,
' element-wise Copy and Equals as the weekly timer collection, plus range and month queries. The
' range getters read the first and last elements as they are stored and fall back to fixed values
' when the list is empty. GetMonthlySetting filters by text match into a new collection of copies.
' Nothing here sorts, so the first and last elements give the start and end of the range only if
' entries were added in date order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    '*****************************************************************************
    '*　機能：CWorkingDayのコレクションクラス
    '*****************************************************************************
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWorkingDaySettingCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        '****************************************************************************
        '*　機能：インデクサ
        '*　引数：コレクション内アイテムのインデックス番号
        '*　戻値：コレクション内のアイテム
        '*　備考：
        '****************************************************************************
        Public Default Property Item(ByVal index As Integer) As CWorkingDay
            Get
                ' An index outside 0 to Count - 1 throws.
                Return CType(List(index), CWorkingDay)
            End Get
            Set(ByVal Value As CWorkingDay)
                List(index) = Value
            End Set
        End Property


        '****************************************************************************
        '*　機能：オブジェクトの追加を行う関数
        '*　引数：追加するオブジェクト
        '*　戻値：インデックス番号
        '****************************************************************************
        Public Function Add(ByVal value As CWorkingDay) _
                                            As Integer
            ' Returns Count - 1 after the call; Nothing is rejected by CollectionBase.
            Return (List.Add(value))
        End Function


        '****************************************************************************
        '*　機能：オブジェクトを検索するメソッド
        '*　引数：検索するオブジェクト
        '*　戻値：インデックス番号
        '*　備考：
        '****************************************************************************
        Public Function IndexOf(ByVal value As CWorkingDay) _
                              As Integer
            ' Finds by reference, so a copied entry returns -1.
            Return (List.IndexOf(value))
        End Function

        '****************************************************************************
        '*　機能：オブジェクトの挿入を行うメソッド
        '*　引数：挿入するインデックス番号、挿入するオブジェクト
        '*　戻値：なし
        '*　備考：
        '****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal value As CWorkingDay)
            ' index may be from 0 to Count, where Count appends.
            List.Insert(index, value)

        End Sub

        '****************************************************************************
        '*　機能：オブジェクトの削除を行うメソッド
        '*　引数：削除するオブジェクト
        '*　戻値：なし
        '*　備考：
        '****************************************************************************
        Public Sub Remove(ByVal value As CWorkingDay)
            ' Throws ArgumentException when no stored element is the same object.
            List.Remove(value)

        End Sub

        '****************************************************************************
        '*　機能：オブジェクトがコレクション内に存在するかを調査するメソッド
        '*　引数：検索するオブジェクト
        '*　戻値：True, False
        '*　備考：
        '****************************************************************************
        Public Function Contains(ByVal value As CWorkingDay) As Boolean
            ' Reference test, like IndexOf.
            Return (List.Contains(value))
        End Function


        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：コピーされたオブジェクト
        '****************************************************************************
        Public Function Copy() As CWorkingDaySettingCollection

            ' CopyTo a new instance 
            Dim instance As New CWorkingDaySettingCollection

            Dim i As Integer
            For i = 0 To Count - 1
                ' Copies each entry in order, so editing the result leaves this collection
                ' untouched.
                instance.Add(Me(i).Copy())
            Next

            ' return new instance
            Return instance
        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean

            ' objInfo is null
            If objInfo Is Nothing Then
                Return False
            End If

            ' Count
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Pairwise by position, so the same days in another order are unequal.
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next

            'Return TRUE
            Return True
        End Function

#Region " GetItem "

        Public Function GetStartYear() As Int32
            ' An empty collection gives fixed defaults instead of throwing. Together with the
            ' other three getters, that range is 1990/1 to 2089/12.
            If 0 = Count Then
                Return 1990
            Else
                ' Parses the first element's Year. The default "0" gives 0, and non-numeric text
                ' throws FormatException.
                Return System.Convert.ToInt32(Me(0).Year)
            End If
        End Function

        Public Function GetEndYear() As Int32
            If 0 = Count Then
                Return 2089
            Else
                ' Uses the last element, at Count - 1.
                Return System.Convert.ToInt32(Me(Count - 1).Year)
            End If
        End Function

        Public Function GetStartMonth() As Int32
            If 0 = Count Then
                ' Empty-collection default, paired with 12 from GetEndMonth.
                Return 1
            Else
                Return System.Convert.ToInt32(Me(0).Month)
            End If
        End Function

        Public Function GetEndMonth() As Int32
            If 0 = Count Then
                Return 12
            Else
                ' Parses the last element's Month, with the same parsing rules as the year
                ' getters.
                Return System.Convert.ToInt32(Me(Count - 1).Month)
            End If
        End Function

        '****************************************************************************
        '*　機能：年月を指定している設定コレクションを取得する
        '*　引数：年、月
        '*　戻値：検索した結果の設定コレクション
        '****************************************************************************
        Public Function GetMonthlySetting(ByVal year As Int32, ByVal month As Int32) As CWorkingDaySettingCollection

            Dim returnColl As New CWorkingDaySettingCollection()
            ' Int32.ToString gives digits with no leading zeros, for example 3 becomes "3", and
            ' stored values must use the same form to match.
            Dim yearStr As String = year.ToString()
            Dim monthStr As String = month.ToString()

            Dim i As Integer
            For i = 0 To Count - 1
                ' Year and Month must both equal the text exactly. String.Equals is ordinal, and
                ' Day and Enable are ignored, so every entered day of that month is selected.
                If Me(i).Year.Equals(yearStr) AndAlso _
                   Me(i).Month.Equals(monthStr) Then
                    ' Adds a copy, in the original order, so changes to the result do not reach
                    ' this collection.
                    returnColl.Add(Me(i).Copy())
                End If
            Next

            ' Never Nothing; with no match it is an empty collection.
            Return returnColl
        End Function

#End Region

    End Class ' CWorkingDaySettingCollection

End Namespace
