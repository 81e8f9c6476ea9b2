' Defines two counter data objects. CDetailCounterInfo bundles a by-size counter list and a mode
' counter list, and forwards Copy and Equals to those lists. CEcoIndex holds three page counts as
' text, each starting at "0". It has a plain field copy and an exact-text Equals.
Namespace AdminInfo.Counter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CDetailCounterInfo
        ''' <summary>
        ''' Both lists start empty rather than Nothing, so Copy and Equals can call them on a fresh
        ''' object. The setters store whatever list they are given, which is then shared with the
        ''' caller.
        ''' </summary>
        Private myBySizeCounterInfoList As New Counter.Parameter.CBySizeCounterInfoList
        Public Property BySizeCounterInfoList() As Counter.Parameter.CBySizeCounterInfoList
            Set(ByVal Value As Counter.Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
            Get
                Return myBySizeCounterInfoList
            End Get
        End Property
        Private myModeCounterInfoList As New Counter.Parameter.CModeCounterInfoList
        Public Property ModeCounterInfoList() As Counter.Parameter.CModeCounterInfoList
            Set(ByVal Value As Counter.Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
            Get
                Return myModeCounterInfoList
            End Get
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim objCopy As New CDetailCounterInfo
            With objCopy
                ' Replaces each list with the result of that list's own Copy rather than sharing
                ' the original list object.
                .BySizeCounterInfoList = BySizeCounterInfoList.Copy
                .ModeCounterInfoList = ModeCounterInfoList.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                ' Stops at the first list that differs. A Nothing argument throws
                ' NullReferenceException here, and the list classes' Equals decide how a Nothing
                ' list in the argument is treated.
                If (BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False) Then
                    Return False
                End If
                If (ModeCounterInfoList.Equals(.ModeCounterInfoList) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Three page counts stored as strings; none is parsed, summed or checked to be numeric.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CEcoIndex
        ''' <summary>
        ''' Defaults to "0" rather than the empty string used by most objects here, so a new
        ''' CEcoIndex reads as zero pages and equals another new one.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        ''' <summary>
        ''' カラー印刷時共用カウンタ枚数を取得/設定
        ''' </summary>
        ''' <returns>カラー印刷時共用カウンタ枚数</returns>
        Public Property ColorPrintPage() As String
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
            Get
                Return myColorPrintPage
            End Get
        End Property
        Private myDuplexPrint As String = "0"
        ''' <summary>
        ''' Duplex記録時共用カウンタ枚数を取得/設定
        ''' </summary>
        ''' <returns>Duplex記録時共用カウンタ枚数</returns>
        Public Property DuplexPrint() As String
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
            Get
                Return myDuplexPrint
            End Get
        End Property
        Private myPageReduce As String = "0"
        ''' <summary>
        ''' 集約印刷時共用カウンタ枚数を取得/設定
        ''' </summary>
        ''' <returns>集約印刷時共用カウンタ枚数</returns>
        Public Property PageReduce() As String
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
            Get
                Return myPageReduce
            End Get
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' データオブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>データオブジェクトのコピー</returns>
        Public Function Copy() As CEcoIndex
            ' Field copy; strings are immutable, so the copy is independent.
            Dim objCopy As New CEcoIndex
            With objCopy
                .ColorPrintPage = ColorPrintPage
                .DuplexPrint = DuplexPrint
                .PageReduce = PageReduce
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                ' Counts are compared as text, so "0" and "00" are unequal though both mean zero
                ' pages. A Nothing argument or field throws NullReferenceException.
                If (ColorPrintPage.Equals(.ColorPrintPage) = False) Then
                    Return False
                End If
                If (DuplexPrint.Equals(.DuplexPrint) = False) Then
                    Return False
                End If
                If (PageReduce.Equals(.PageReduce) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
