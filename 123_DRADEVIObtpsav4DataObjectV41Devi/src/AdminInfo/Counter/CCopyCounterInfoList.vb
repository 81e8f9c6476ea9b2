' A typed collection of copy counter entries built on CollectionBase, with an element-by-element
' copy, an order-sensitive comparison and a lookup of a counter value by counter kind. Entries are
' kept in the underlying list in insertion order, and Item, Add, Insert, Remove, IndexOf and
' Contains pass straight through to it. GetByType turns a member of the nested
' ETotalCopyCounterType enum into its name and searches the entries' Type text for it.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

#Region "CCopyCounterInfoList Class"
    ''' <summary>
    ''' 印刷枚数情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

#Region "Constructor"
#End Region

#Region "Property"
        Public Default Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                ' CType throws InvalidCastException if the stored object is not a
                ' CCopyCounterInfo, and an index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException from the underlying list.
                Return CType(List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal value As Parameter.CCopyCounterInfo)
                List(index) = value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

#End Region

#Region "Copy"
        Public Function Copy() As CCopyCounterInfoList

            Dim resCopy As New CCopyCounterInfoList

            ' Entries are copied one by one in index order, so the copy keeps the same positions;
            ' an empty list yields an empty copy.
            For Count As Integer = 0 To Me.Count - 1

                resCopy.Add(Me(Count).Copy)

            Next

            Return resCopy
        End Function

#End Region

#Region "Compare"

        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            ' Nothing is treated as unequal rather than as an error.
            If objInfo Is Nothing Then

                Return False

            End If


            ' Lists of different lengths are unequal without any element being examined.
            If objInfo.Count <> Me.Count Then

                Return False

            Else

                For count As Integer = 0 To Me.Count - 1

                    With objInfo

                        ' Elements are compared pairwise by index, so the same entries in another
                        ' order, such as [A, B] against [B, A], compare unequal; the call goes
                        ' through the argument's element Equals with this list's element.
                        If Not .Item(count).Equals(Me(count)) Then

                            Return False

                        End If

                    End With

                Next

            End If

            Return True
        End Function
#End Region

#Region "Search"
        ''' <summary>
        '''  パラメータ指定された種別と同じカウンター情報を返す
        ''' </summary>
        ''' <param name="_Type">調べたいカウンター情報の種別</param>
        ''' <returns>パラメータ指定された種別と同じカウンター情報がリストに含まれていればカウント数(正数)<br/>
        '''          パラメータ指定された種別と同じカウンター情報がリストに含まれていなければ "-1"</returns>
        ''' <remarks>リストからカウンター情報を検索</remarks>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64

            ' Enum ToString yields the member name, so FullColorTotal gives "FullColorTotal";
            ' renaming an enum member therefore changes which Type text is matched.
            Dim tmpType As String = _Type.ToString

            For Count As Integer = 0 To Me.Count - 1
                ' The first entry whose Type matches exactly (ordinal, case-sensitive) wins and
                ' later duplicates are ignored; its Count is converted with Convert.ToInt64.
                If Item(Count).Type.Equals(tmpType) Then Return Convert.ToInt64(Item(Count).Count)
            Next

            ' -1 signals that no entry has the requested type.
            Return -1

        End Function

        ''' <summary>
        ''' 全体カウンター種別
        ''' </summary>
        Public Enum ETotalCopyCounterType

            ''' <summary>モノクロ合計</summary>
            BwTotal
            ''' <summary>フルカラー合計</summary>
            FullColorTotal
            ''' <summary>モノカラー合計</summary>
            MonoColorTotal
            ''' <summary>ツインカラー合計</summary>
            BiColorTotal


            ''' <summary>モノクロ大サイズ</summary>
            BwLarge
            ''' <summary>フルカラー大サイズ</summary>
            FullColorLarge
            ''' <summary>モノカラー大サイズ</summary>
            MonoColorLarge
            ''' <summary>ツインカラー大サイズ</summary>
            BiColorLarge
        End Enum

#End Region

    End Class
#End Region


End Namespace
