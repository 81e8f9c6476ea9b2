' Keeps an ordered list of CTypeCounter entries and finds entries by their type key.
' GetCounterValue returns the first entry with a key, or "0" when there is none. SetCounterValue
' updates that entry or appends a new one. Copy and Equals walk the list by index, so order
' matters: the same entries in a different order are not equal.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>件数管理情報コレクション</summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="TypeCounterCollection")> _
    Public Class CTypeCounterCollection
        Inherits CollectionBase

#Region "プロパティの定義"
        ''' <summary>件数管理情報</summary>
        Public Default Property Item(ByVal index As Integer) As CTypeCounter
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CTypeCounter)
            End Get
            Set(ByVal value As CTypeCounter)
                List.Item(index) = value
            End Set
        End Property
#End Region

#Region "メソッドの定義"

        ''' <summary>件数管理情報を追加します</summary>
        ''' <param name="value">件数管理情報</param>
        ''' <returns>格納位置</returns>
        Public Function Add(ByVal value As CTypeCounter) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>件数管理情報の格納位置を返します</summary>
        ''' <param name="value">件数管理情報</param>
        ''' <returns>格納位置</returns>
        Public Function IndexOf(ByVal value As CTypeCounter) As Integer
            ' IndexOf, Remove and Contains compare through Object.Equals, which CTypeCounter does
            ' not override, so they match only the same instance. An equal-content copy gives -1,
            ' is not removed and is not contained.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>件数管理情報を挿入します</summary>
        ''' <param name="index">格納位置</param>
        ''' <param name="value">件数管理情報</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTypeCounter)
            List.Insert(index, value)
        End Sub

        ''' <summary>値を削除します</summary>
        ''' <param name="value">件数管理情報</param>
        Public Sub Remove(ByVal value As CTypeCounter)
            List.Remove(value)
        End Sub

        ''' <summary>格納されているか</summary>
        ''' <param name="value">件数管理情報</param>
        ''' <returns>格納されていたか</returns>
        Public Function Contains(ByVal value As CTypeCounter) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>データのコピーを作成します </summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CTypeCounterCollection
            Dim objInfo As CTypeCounterCollection
            Dim i As Integer

            objInfo = New CTypeCounterCollection
            ' Each entry goes through CTypeCounter.Copy, so the new list shares no entries with
            ' this one. An empty list copies to an empty list.
            For i = 0 To Count - 1
                objInfo.Add(Item(i).Copy)
            Next
            Copy = objInfo
        End Function

        ''' <summary>データを比較します</summary>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTypeCounterCollection) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            ' Different lengths end the check early. With equal lengths, every position must
            ' match, so [Bw, Total] and [Total, Bw] are unequal.
            If objInfo.Count <> Count Then Return False
            For i = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>件数情報を取得する</summary>
        ''' <param name="strType">CounterType</param>
        ''' <returns>件数</returns>
        Public Function GetCounterValue(ByVal strType As String) As String
            Dim objInfo As CTypeCounter
            Dim strValue As String

            ' Default when no entry has the key, so a missing counter reads "0". An existing entry
            ' whose Count is "" returns "", not "0".
            strValue = "0"
            For Each objInfo In Me
                With objInfo
                    ' Only the first entry with a matching key is read, and later entries with the
                    ' same key are ignored.
                    If .CounterType = strType Then
                        strValue = .Count
                        Exit For
                    End If
                End With
            Next

            Return strValue
        End Function

        ''' <summary>件数情報を設定する</summary>
        ''' <param name="strType">CounterType</param>
        ''' <param name="strCount">件数</param>
        Public Sub SetCounterValue(ByVal strType As String, ByVal strCount As String)
            Dim objInfo As CTypeCounter
            Dim bFound As Boolean

            bFound = False
            For Each objInfo In Me
                With objInfo
                    ' Updates the first matching entry in place and stores strCount as given, with
                    ' no numeric check.
                    If .CounterType = strType Then
                        .Count = strCount
                        bFound = True
                        Exit For
                    End If
                End With
            Next

            ' The new entry is added only after the For Each has finished. Adding to the list
            ' during enumeration would make the enumerator throw.
            If Not bFound Then
                objInfo = New CTypeCounter
                With objInfo
                    .CounterType = strType
                    ' Only a newly added entry is checked. SetCounterValue("Bw", "abc") on a list
                    ' without Bw appends Bw = "0", while on a list that already has Bw it stores
                    ' "abc".
                    If IsNumeric(strCount) Then
                        .Count = strCount
                    Else
                        .Count = "0"
                    End If
                End With
                Add(objInfo)
            End If
        End Sub

#End Region

    End Class
End Namespace
