' Groups three paper-sheet counter lists, one each for full-color, black and double-color counts,
' and gives them the copy and compare contract used across these data objects. Copy and Equals
' walk the three lists in the same order and hand each list to CPaperSheetInfoList.Copy or
' CPaperSheetInfoList.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter

Namespace AdminInfo
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> Public Class CPaperSheetInfo

        ''' <summary>
        ''' カラー印刷(ペーパー)カウンタ情報リストを取得/設定
        ''' </summary>
        Public Property FullColorCounterInfoList() As CPaperSheetInfoList
            Set(ByVal Value As CPaperSheetInfoList)
                ' The setter stores the given list as is, so the caller and this object then share
                ' it; use Copy to get an independent list.
                myFullColorCounterList = Value
            End Set
            Get
                Return myFullColorCounterList
            End Get
        End Property
        ''' <summary>
        ''' Each list starts empty rather than Nothing, so Copy and Equals work on a fresh object;
        ''' assigning Nothing through a property would make them throw NullReferenceException.
        ''' </summary>
        Private myFullColorCounterList As New CPaperSheetInfoList
        ''' <summary>
        ''' 白黒印刷(ペーパー)カウンタ情報リストを取得/設定
        ''' </summary>
        Public Property BlackCounterInfoList() As CPaperSheetInfoList
            Set(ByVal Value As CPaperSheetInfoList)
                myBlackCounterList = Value
            End Set
            Get
                Return myBlackCounterList
            End Get
        End Property
        Private myBlackCounterList As New CPaperSheetInfoList
        ''' <summary>
        ''' 2色印刷(ペーパー)カウンタ情報リストを取得/設定
        ''' </summary>
        Public Property DoubleColorCounterInfoList() As CPaperSheetInfoList
            Set(ByVal Value As CPaperSheetInfoList)
                myDoubleColorCounterList = Value
            End Set
            Get
                Return myDoubleColorCounterList
            End Get
        End Property
        Private myDoubleColorCounterList As New CPaperSheetInfoList
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Copy() As CPaperSheetInfo
            ' Each list is rebuilt through CPaperSheetInfoList.Copy, which copies every element,
            ' so neither the list objects nor their elements are shared with the original.
            Dim objCopy As New CPaperSheetInfo
            With objCopy
                .FullColorCounterInfoList = FullColorCounterInfoList.Copy
                .BlackCounterInfoList = BlackCounterInfoList.Copy
                .DoubleColorCounterInfoList = DoubleColorCounterInfoList.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
            With objInfo
                ' Checks stop at the first list that differs. A Nothing list in the argument makes
                ' CPaperSheetInfoList.Equals return False, while a Nothing argument itself throws
                ' NullReferenceException.
                If (FullColorCounterInfoList.Equals(.FullColorCounterInfoList) = False) Then
                    Return False
                End If
                If (BlackCounterInfoList.Equals(.BlackCounterInfoList) = False) Then
                    Return False
                End If
                If (DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
