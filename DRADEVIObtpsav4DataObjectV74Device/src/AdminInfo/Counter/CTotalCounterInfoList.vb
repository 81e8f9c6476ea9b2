' Typed CollectionBase list of total counters covering totals, paper sizes, N-in-1 layouts and
' paper types, with a Copy that copies each item, a positional Equals and one lookup by name.
' GetByType takes a member of ETotalCounterType2, turns it into its name and returns the Count of
' the first item whose Type matches exactly, as a Long, or -1 when none does. Item order matters
' for Equals and, when Types repeat, for which Count is found.
Option Strict On

Imports System.Collections.Generic

Namespace AdminInfo.Counter

    ''' <summary>
    ''' 印刷＆コピー関連情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' 累計部数種類(2010.8.3 版)
        ''' </summary>
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' Members are numbered from 0 in order. GetByType uses only the names, so a renamed
            ''' member stops matching items whose Type still holds the old name.
            ''' </summary>
            Total                       'トータル
            DuplexTotal                 '両面トータル
            Document                    'オリジナル枚数合計
            Paper                       '用紙枚数合計
            TotalLarge                  'トータル（大サイズ）
            PrintPageTotal              '印刷したページ数
            '以下は今まで通り
            PaperSizeA3
            PaperSizeA4
            PaperSizeB4
            PaperSizeB5
            PaperSizeStatement  '2010.8.3 規格外 Statementに変更
            PaperSizeLetter
            PaperSizeLegal
            PaperSizeLedger
            PaperSizeLong
            PaperSizeJapaneseDoublePostCard
            PaperSizeIn8x10
            ''' <summary>
            ''' Names like this one are compared verbatim, underscores included, against the items'
            ''' Type strings.
            ''' </summary>
            PaperSizeIn8_1_2x12_11_16
            PaperSizeIn8x10_1_2
            PaperSizeOther
            Nin12in1
            Nin14in1
            Nin1Other
            PaperTypeNormal
            PaperTypeNotDuplex
            PaperTypeUser
            PaperTypeOther
        End Enum

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " Method "

        ''' <summary>
        ''' The index must lie in 0 to Count - 1, otherwise CollectionBase throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
            Get
                Return CType((List(index)), Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase refuses Nothing with ArgumentNullException. XmlSerializer uses this Add
        ''' and the Integer indexer when reading the list back.
        ''' </summary>
        Public Function Add(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException when the value is not already in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CTotalCounterInfoList

            ' The copy is filled in index order from each item's Copy, so a later Equals compares
            ' each item with its copy at the same position.
            Dim objCopied As New CTotalCounterInfoList

            For i As Integer = 0 To Count - 1
                objCopied.Add(Me.Item(i).Copy)
            Next

            Return (objCopied)

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean

            If objInfo Is Nothing Then Return (False)

            If objInfo.Count <> Me.Count Then Return (False)

            For i As Integer = 0 To Me.Count - 1
                ' The argument's item is asked to compare itself with this list's item at the same
                ' index, and the first mismatch returns False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next

            Return (True)

        End Function

        ''' <summary>
        ''' 累計部数種類による検索 (2010.8.3作成)
        ''' </summary>
        ''' <param name="_Type">累計部数種類</param>
        ''' <returns>累計部数</returns>
        Public Function GetByType(ByVal _Type As CTotalCounterInfoList.ETotalCounterType2) As Long

            ' Example: PaperSizeA4 becomes "PaperSizeA4". For items Total/900 then
            ' PaperSizeA4/350, the second item matches and 350 is returned, while an empty list
            ' gives -1.
            Dim s As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(s) Then
                    Return (Convert.ToInt64(Me.Item(i).Count))
                End If
            Next

            Return (-1)

        End Function

#End Region

    End Class


End Namespace
