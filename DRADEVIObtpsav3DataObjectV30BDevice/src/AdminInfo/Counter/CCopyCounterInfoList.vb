' Keeps an ordered, typed collection of copy counter entries on top of CollectionBase, and adds
' deep copy, element-by-element comparison and lookup of one counter by kind. The typed Add,
' Insert and Item members go through CollectionBase's List, so its validation applies.
' XmlSerializer uses the public Add and Integer indexer to rebuild the list. GetByType turns an
' ETotalCopyCounterType value into its member name and returns the parsed count of the first entry
' whose Type equals that name.
Option Explicit On 

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    ''' <summary>コピーカウンタ(リスト)クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList

        Inherits System.Collections.CollectionBase

#Region "Declaration"
        ''' <summary>トータルカウンタ種別</summary>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' GetByType uses these member names as text, so each must match an entry's Type string
            ''' exactly; renaming a member changes which entry it finds, while reordering members
            ''' does not affect lookup.
            ''' </summary>
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            Total
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum
#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' コレクション中の要素を返す。
        ''' </summary>
        ''' <param name="index">要素の位置を表す 0 から始まるインデックス</param>
        ''' <value>コレクション中の要素</value>
        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
            Get
                Return CType(List(index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' CCopyCounterInfoオブジェクトをコレクションの末尾に追加します。
        ''' </summary>
        ''' <param name="value">追加するCCopyCounterInfoオブジェクト</param>
        ''' <returns>コレクション中の新しい要素のインデックス</returns>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
            ' CollectionBase's default validation rejects Nothing with ArgumentNullException; the
            ' returned index equals the count before the call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' リスト中の特定の値を探し、最初に見つかったものの 0 から始まるインデックスを返します。
        ''' </summary>
        ''' <param name="value">探すオブジェクト</param>
        ''' <returns>value が見つかった場合は 0 から始まるインデックス、見つからなかった場合は -1</returns>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' CCopyCounterInfoオブジェクトを指定のインデックスに挿入します。
        ''' </summary>
        ''' <param name="index">0 から始まるインデックス</param>
        ''' <param name="value">挿入するCCopyCounterInfoオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 特定のCCopyCounterInfoオブジェクトをコレクションから削除します。
        ''' </summary>
        ''' <param name="value">削除するCCopyCounterInfoオブジェクト</param>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            ' CollectionBase raises ArgumentException when no matching entry is in the list.
            List.Remove(value)
        End Sub


        ''' <summary>
        ''' リスト中に特定の値があるかどうかを決定します。
        ''' </summary>
        ''' <param name="value">探すオブジェクト</param>
        ''' <returns>value が List に存在する場合は true、それ以外の場合は、false</returns>
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CCopyCounterInfoList
            ' Fills a new list with each entry's Copy result in index order, so positions match
            ' the source; an empty list yields an empty copy.
            Dim wCopy As CCopyCounterInfoList = New CCopyCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                wCopy.Add(Me(i).Copy)
            Next
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            ' Nothing counts as unequal rather than raising an error, and a count mismatch ends
            ' the check before any entry is compared.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' Entries are compared by position, so the same entries in another order are
                    ' unequal; the argument's entry Equals is called with this list's entry, and
                    ' the first mismatch stops the loop.
                    If Not objInfo(i).Equals(Me(i)) Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' 種別値による該当するカウンタ値を返します。
        ''' </summary>
        ''' <param name="_Type">種別値</param>
        ''' <returns>該当するカウンタ値</returns>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Enum ToString gives the member name, for example BwLarge becomes "BwLarge", which is
            ' then matched against each Type as case-sensitive text.
            Dim wType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).Type.Equals(wType) Then
                    ' Only the first matching entry is used, so later duplicates are ignored.
                    ' Convert.ToInt64 turns "1234" into 1234, returns 0 for a Nothing string, and
                    ' raises FormatException for empty or non-numeric text.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 means no entry has the requested Type, including when the list is empty.
            Return -1
        End Function

#End Region

    End Class
End Namespace
