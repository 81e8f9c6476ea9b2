Namespace AdminInfo.Counter


    ''' <summary>
    ''' Typed CollectionBase wrapper for paper-sheet counters. Through MyBase.List, Nothing is
    ''' rejected with ArgumentNullException, and indexes outside the valid range raise
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

#Region "Enum"

        ''' <summary>
        ''' カウンタの種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EPaperSheetType
            ''' <summary>
            ''' 印刷用紙総面数
            ''' </summary>
            ''' <remarks></remarks>
            PrintPageTotal
            ''' <summary>
            ''' A3用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            A3
            ''' <summary>
            ''' A4用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            A4
            ''' <summary>
            ''' B4用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            B4
            ''' <summary>
            ''' B5用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            B5
            ''' <summary>
            ''' Statement用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Statement
            ''' <summary>
            ''' Letter用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Letter
            ''' <summary>
            ''' Legal用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Legal
            ''' <summary>
            ''' Ledger用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Ledger
            ''' <summary>
            ''' 長尺サイズ用紙集計
            ''' </summary>
            PaperSizeLong
            ''' <summary>
            ''' その他用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Other
        End Enum

        ''' <summary>
        ''' カウンタの種類(A4)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EPaperSheetTypeA4
            ''' <summary>
            ''' 印刷用紙総面数
            ''' </summary>
            ''' <remarks></remarks>
            PrintPageTotal
            ''' <summary>
            ''' A4用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            A4
            ''' <summary>
            ''' B5用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            B5
            ''' <summary>
            ''' Statement用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Statement
            ''' <summary>
            ''' Letter用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Letter
            ''' <summary>
            ''' Legal用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Legal
            ''' <summary>
            ''' その他用紙枚数
            ''' </summary>
            ''' <remarks></remarks>
            Other
        End Enum

#End Region

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>値</value>
        ''' <returns>値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPaperSheetCounterInfo
            Get
                Return CType(MyBase.List(index), Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal vValue As Parameter.CPaperSheetCounterInfo)
                MyBase.List(index) = vValue
            End Set
        End Property

        ''' <summary>
        ''' 追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加したインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CPaperSheetCounterInfo) As Integer
            Return (MyBase.List.Add(value))
        End Function

        ''' <summary>
        '''  オブジェクトが最初に出現する位置のインデックスを返す
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CPaperSheetCounterInfo) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素の挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPaperSheetCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトを削除する
        ''' </summary>
        ''' <param name="value">オブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CPaperSheetCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定した値が存在するか確認する
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>True:存在する/False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CPaperSheetCounterInfo) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperSheetInfoList
            Dim objCopy As New CPaperSheetInfoList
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
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Elements are compared pairwise by position, so the same entries in another order are
            ' unequal.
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
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long

            ' The enum member name is the matched text, for example A4 gives "A4". Renaming a
            ' member changes which entry is found.
            Dim sType As String = _Type.ToString()

            For i As Integer = 0 To Me.Count - 1
                ' The match is exact and case-sensitive. Elements are scanned in list order and
                ' the first one that matches either test returns.
                If Me.Item(i).Type.Equals(sType) = True Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
                If sType = "PaperSizeLong" And Me.Item(i).Type.Equals("Long") Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            ' -1 means no element matched, including when the list is empty.
            Return -1

        End Function

        ''' <summary>
        ''' カウンタ情報取得(A4用)
        ''' </summary>
        ''' <param name="_Type">タイプ</param>
        ''' <returns>カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Long

            ' EPaperSheetTypeA4 names are a subset of EPaperSheetType names, so they find the same
            ' entries. There is no PaperSizeLong member and no "Long" alias here.
            Dim sType As String = _Type.ToString()

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(sType) = True Then
                    ' The first exact, case-sensitive match wins. Count goes through
                    ' Convert.ToInt64, and a value it cannot convert raises an exception rather
                    ' than returning -1.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            ' -1 means no element has this Type.
            Return -1

        End Function
    End Class

End Namespace
