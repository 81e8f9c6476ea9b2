' One counter row for a given size, stored as four strings: a sequence number, a size code, a
' paper type and a count. Copy builds a new instance by assigning each string. Equals compares all
' four fields in order and stops at the first that differs. CBySizeCounterInfoList.GetByType finds
' a row by comparing its SizeCode with an enum name and converts its Count to Long.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' サイズ別合計カウンタ設定項目情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        ''' <summary>
        ''' 連番
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""

        ''' <summary>
        ''' サイズコード
        ''' </summary>
        ''' <remarks></remarks>
        Private mySizeCode As String = ""

        ''' <summary>
        ''' 用紙タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Private myPaperType As String = ""

        ''' <summary>
        ''' 値
        ''' </summary>
        ''' <remarks></remarks>
        Private myCount As String = ""


        ''' <summary>
        ''' 連番(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' サイズコード(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙タイプ(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        ''' <summary>
        ''' 値(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                ' Count is kept as text with no numeric check here. The list's GetByType passes it
                ' to Convert.ToInt64, so a value that is not a plain integer makes that lookup
                ' throw.
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'メンバ生成
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks>objectクラスのコピー</remarks>
        Public Function Copy() As CBySizeCounterInfo
            'コピーの作成
            Dim objCopyTarget As CBySizeCounterInfo = New CBySizeCounterInfo()

            ' Plain assignment is enough because strings are immutable, so later sets on either
            ' object leave the other unchanged.
            With objCopyTarget
                'メンバコピー
                .Index = Index
                .SizeCode = SizeCode
                .PaperType = PaperType
                .Count = Count
            End With

            Return objCopyTarget

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' Comparison is ordinal and case-sensitive, so a Count of "0100" and one of "100"
            ' differ. objInfo is not checked for Nothing, and a field set to Nothing on this
            ' object throws at its Equals call.
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not SizeCode.Equals(.SizeCode) Then Return False
                ' PaperType is part of equality, so two rows with the same size code but different
                ' paper types are unequal.
                If Not PaperType.Equals(.PaperType) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
