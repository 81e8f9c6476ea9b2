Namespace AdminInfo.Counter

    ''' <summary>
    ''' Typed CollectionBase wrapper for scan and fax counters. Nothing is rejected with
    ''' ArgumentNullException, and indexes outside the valid range raise
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Enum"

        ''' <summary>
        ''' カウンタの種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' 文書読込合計
            ''' </summary>
            ''' <remarks></remarks>
            DocumentReadTotal
            ''' <summary>
            ''' 文書読込大サイズ
            ''' </summary>
            ''' <remarks></remarks>
            DocumentReadLarge
            ''' <summary>
            ''' FAX受信
            ''' </summary>
            ''' <remarks></remarks>
            FaxReceive
            ''' <summary>
            ''' FAX送信(自身宛合計)
            ''' </summary>
            ''' <remarks></remarks>
            FaxSend
            ''' <summary>
            ''' スキャン&プリント(モノクロ合計)
            ''' </summary>
            ''' <remarks></remarks>
            ScanPrintBwTotal
            ''' <summary>
            ''' スキャン&プリント(フルカラー合計)
            ''' </summary>
            ''' <remarks></remarks>
            ScanPrintColorTotal
            ''' <summary>
            ''' スキャン&プリント(モノクロ大サイズ)
            ''' </summary>
            ''' <remarks></remarks>
            ScanPrintBwLarge
            ''' <summary>
            ''' スキャン&プリント(フルカラー大サイズ)
            ''' </summary>
            ''' <remarks></remarks>
            ScanPrintColorLarge
            ''' <summary>
            ''' DOCX OCR OFF
            ''' </summary>
            ''' <remarks></remarks>
            DocxOcrOff
            ''' <summary>
            ''' DOCX OCR ON
            ''' </summary>
            ''' <remarks></remarks>
            DocxOcrOn
            ''' <summary>
            ''' XLSX OCR OFF
            ''' </summary>
            ''' <remarks></remarks>
            XlsxOcrOff
            ''' <summary>
            ''' XLSX OCR ON
            ''' </summary>
            ''' <remarks></remarks>
            XlsxOcrOn
            ''' <summary>
            ''' PPTX OCR OFF
            ''' </summary>
            ''' <remarks></remarks>
            PptxOcrOff
            ''' <summary>
            ''' PPTX OCR ON
            ''' </summary>
            ''' <remarks></remarks>
            PptxOcrOn
            ''' <summary>
            ''' FAX送信(ネットワークFAXモード)(合計)
            ''' </summary>
            ''' <remarks></remarks>
            NetworkFaxSendBWTotal
            ''' <summary>
            ''' FAX送信(ネットワークFAXモード)(カラー合計)
            ''' </summary>
            ''' <remarks></remarks>
            NetworkFaxSendColorTotal
            ''' <summary>
            ''' FAX送信(外部アプリケーション)(モノクロ合計)
            ''' </summary>
            ''' <remarks></remarks>
            ScanSendBWTotal
            ''' <summary>
            ''' FAX送信(外部アプリケーション)(カラー合計)
            ''' </summary>
            ''' <remarks></remarks>
            ScanSendColorTotal
        End Enum


#End Region
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>値</value>
        ''' <returns>値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(MyBase.List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal vValue As Parameter.CScanFaxCounterInfo)
                MyBase.List(index) = vValue
            End Set
        End Property

        ''' <summary>
        ''' 追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加したインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (MyBase.List.Add(value))
        End Function

        ''' <summary>
        '''  オブジェクトが最初に出現する位置のインデックスを返す
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素の挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトを削除する
        ''' </summary>
        ''' <param name="value">オブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定した値が存在するか確認する
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>True:存在する/False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objCopy As New CScanFaxCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each element is copied through its own Copy, so the copy holds separate element
                ' objects.
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用のインスタンス</param>
        ''' <returns>比較結果 True：同値/False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Elements are compared by position, so the list order must match as well as the
            ' values.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function


        ''' <summary>
        ''' カウンタ情報取得
        ''' </summary>
        ''' <param name="_Type">タイプ</param>
        ''' <returns>カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

            ' The enum member name is the matched text, for example NetworkFaxSendBWTotal with its
            ' capital "BW". Letter case counts in the match, so renaming a member or changing its
            ' case changes which entry it finds.
            Dim sType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' The match is exact and case-sensitive. The first element in list order with this
                ' Type is used.
                If Me.Item(i).Type.Equals(sType) = True Then
                    ' Count goes through Convert.ToInt64, and a value it cannot convert raises an
                    ' exception rather than returning -1.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            ' -1 means no element has this Type, including when the list is empty.
            Return -1
        End Function

    End Class

End Namespace
