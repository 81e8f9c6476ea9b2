' Typed CollectionBase list of print counters that supports copying, positional comparison and
' lookup of a total by type. GetByType and GetByTypeA4 run the same linear search. They differ
' only in which enum supplies the name, and the second enum holds the first six names of the
' first. A lookup returns the Count of the first item whose Type equals the member name, converted
' to Long, or -1 when nothing matches.
Option Strict On

Imports System.Collections.Generic

Namespace AdminInfo.Counter

    ''' <summary>
    ''' 印刷関連情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' 累計部数種類
        ''' </summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' No explicit values are given, so members number 0 to 8 in declaration order. Lookups
            ''' use only the names, which must equal the items' Type strings exactly, including
            ''' case.
            ''' </summary>
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

        ''' <summary>
        ''' 累計部数種類(Solrovik-S用)
        ''' </summary>
        Public Enum ETotalPrintCounterTypeA4
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Option Strict requires this explicit CType from the Object that CollectionBase stores,
        ''' so an element of another type fails the cast.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
            Get
                Return CType((List(index)), Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Together with the Integer indexer, this public Add is what XmlSerializer uses to rebuild
        ''' the list. CollectionBase refuses Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list, so call
        ''' Contains first where the item may be absent.
        ''' </summary>
        Public Sub Remove(ByVal value As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CPrintCounterInfoList

            ' Each item's own Copy is added in index order, and an empty list copies to an empty
            ' list.
            Dim objCopied As New CPrintCounterInfoList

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
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            If objInfo Is Nothing Then Return (False)

            If objInfo.Count <> Me.Count Then Return (False)

            For i As Integer = 0 To Me.Count - 1
                ' Items are paired by position, so the same entries in a different order do not
                ' compare equal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next

            Return (True)

        End Function

        ''' <summary>
        ''' 累計部数種類による検索
        ''' </summary>
        ''' <param name="_Type">累計部数種類</param>
        ''' <returns>累計部数</returns>
        Public Function GetByType(ByVal _Type As CPrintCounterInfoList.ETotalPrintCounterType) As Long

            ' Example: BwLarge gives "BwLarge". With items BwTotal/100 and BwLarge/7, the loop
            ' skips the first item and returns 7.
            Dim s As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(s) Then
                    Return (Convert.ToInt64(Me.Item(i).Count))
                End If
            Next

            Return (-1)

        End Function

        ''' <summary>
        ''' 累計部数種類による検索(Solrovik-S用)
        ''' </summary>
        ''' <param name="_Type">累計部数種類</param>
        ''' <returns>累計部数</returns>
        Public Function GetByTypeA4(ByVal _Type As CPrintCounterInfoList.ETotalPrintCounterTypeA4) As Long

            Dim s As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(s) Then
                    Return (Convert.ToInt64(Me.Item(i).Count))
                End If
            Next

            Return (-1)

        End Function

    End Class

End Namespace
