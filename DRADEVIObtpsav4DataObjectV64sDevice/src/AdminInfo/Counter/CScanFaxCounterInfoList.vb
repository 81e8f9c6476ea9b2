Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' スキャン・ファックスカウンター情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s K1k new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' プロパティ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(Me.List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal value As Parameter.CScanFaxCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' Returns the index where the element was placed. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' Matching uses the elements' Object.Equals(Object), not a typed Equals overload.
            ' Returns -1 when the value is absent.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在確認
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new
        ''' </history>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim wNewInstance As New CScanFaxCounterInfoList()
            For Index As Integer = 0 To Count - 1 Step 1
                ' Each element is copied through its own Copy and appended in the same order.
                wNewInstance.Add((Me.Item(Index).Copy))
            Next
            Return wNewInstance

        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 K1k new 
        ''' </history>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Comparison is positional, so equal elements in a different order make the lists
            ' unequal.
            For Index As Integer = 0 To Count - 1 Step 1
                If objInfo.Item(Index).Equals(Me.Item(Index)) = False Then
                    Return False
                End If
            Next
            Return True

        End Function

        ''' <param name="_Type"></param>
        ''' <returns></returns>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

            ' Enum ToString yields the member name. For example, ETotalScanFaxCounterType.FaxSend
            ' becomes "FaxSend", which is the exact text looked for.
            Dim wType As String = _Type.ToString()

            For Index As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(Index).Type.Equals(wType) Then
                    ' The first matching entry wins. The conversion is not guarded, so a Count
                    ' that cannot become a Long makes the call throw.
                    Return Convert.ToInt64(Me.Item(Index).Count)
                End If
            Next

            ' No entry has that type. -1 keeps this case distinct from a real count of 0.
            Return -1

        End Function

        ''' <summary>
        ''' Names are matched case-sensitively. NetworkFaxSendBWTotal and ScanSendBWTotal need "BW"
        ''' in capitals, while ScanPrintBwTotal uses "Bw".
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
            DocxOcrOff
            DocxOcrOn
            XlsxOcrOff
            XlsxOcrOn
            PptxOcrOff
            PptxOcrOn
            NetworkFaxSendBWTotal
            NetworkFaxSendColorTotal
            ScanSendBWTotal
            ScanSendColorTotal
        End Enum

    End Class

End Namespace
