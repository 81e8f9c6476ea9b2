' Keeps an ordered list of copy counter entries, each pairing a Type string with a Count string,
' and looks up one count by an enum member. The typed indexer and Add wrap the inner list of
' CollectionBase, and these typed members are also what XmlSerializer uses to read and write the
' elements. Copy and Equals go entry by entry, calling each entry's own Copy and Equals, while
' GetByType turns an enum member into its name and searches for a matching Type.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' CCopyCounterInfoのコレクション
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only the member names matter: GetByType compares the name text with each entry's Type,
        ''' so renaming a member changes which entries it finds, while the numbers 0 to 7 are not
        ''' used.
        ''' </summary>
        Public Enum ETotalCopyCounterType As Integer
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum

        Default Public Property Item(ByVal index As Integer) _
                                As Parameter.CCopyCounterInfo
            Get
                ' An index outside 0 to Count - 1 makes the inner list throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            ' Returns the position of the new entry, which is the old Count because List.Add
            ' appends.
            Add = List.Add(value)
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

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList
            Dim objNewInfo As New CCopyCounterInfoList

            For intc As Integer = 0 To Count - 1
                ' Each entry is copied through its own Copy, so the new list shares no entry
                ' objects with this one; an empty list yields an empty copy.
                objNewInfo.Add(Me(intc).Copy)
            Next
            Return objNewInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Nothing and a list of a different length are unequal without any entry being looked
            ' at.
            If objInfo.Count <> Me.Count Then Return False

            For intc As Integer = 0 To Me.Count - 1
                ' Entries are compared by position, so the same entries in another order make the
                ' lists unequal.
                If Not objInfo(intc).Equals(Me.Item(intc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' コピー部数情報を指定の集計項目で検索する
        ''' </summary>
        ''' <param name="_Type">集計項目</param>
        ''' <remarks>指定の集計項目で検索したコピー部数カウンタをリターンする</remarks>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long


            ' For example ETotalCopyCounterType.FullColorTotal becomes the string
            ' "FullColorTotal", which must match an entry's Type exactly, including case.
            Dim strType = _Type.ToString
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).Type.Equals(strType) Then
                    ' The first matching entry wins if the type occurs more than once. Its Count
                    ' text is parsed as a 64-bit integer, so "1500" returns 1500; a Count left at
                    ' its default empty string makes Convert.ToInt64 throw FormatException.
                    Return Convert.ToInt64(Me(Index).Count)
                End If
            Next

            ' -1 marks a type with no entry, distinct from a stored count of zero.
            Return -1

        End Function

    End Class
End Namespace
