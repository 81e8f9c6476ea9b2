Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' サイズ別の素のコピー枚数
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

#Region "定数"
        ''' <summary>
        ''' 独自設定用紙1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        ''' <summary>
        ''' 独自設定用紙2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        ''' <summary>
        ''' 独自設定用紙3
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        ''' <summary>
        ''' 独自設定用紙4
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        ''' <summary>
        ''' 独自設定用紙5
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        ''' <summary>
        ''' 独自設定用紙6
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        ''' <summary>
        ''' 独自設定用紙7
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        ''' <summary>
        ''' 独自設定用紙8
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        ''' <summary>
        ''' 独自設定用紙9
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        ''' <summary>
        ''' 独自設定用紙10
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        ''' <summary>
        ''' 独自設定用紙11
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        ''' <summary>
        ''' 独自設定用紙12
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        ''' <summary>
        ''' 独自設定用紙13
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        ''' <summary>
        ''' 独自設定用紙14
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        ''' <summary>
        ''' 独自設定用紙15
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        ''' <summary>
        ''' 独自設定用紙16
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        ''' <summary>
        ''' 独自設定用紙17
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        ''' <summary>
        ''' 独自設定用紙18
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        ''' <summary>
        ''' 独自設定用紙19
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        ''' <summary>
        ''' 独自設定用紙20
        ''' </summary>
        ''' <remarks></remarks>
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' index
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' index
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index is held as text and is independent of the entry's position in
                ' CBySizeCounterInfoList. Nothing here keeps the two in step.
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' 用紙サイズコード
        ''' </summary>
        ''' <remarks></remarks>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' 用紙サイズコード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                ' None of the CustomPaper1 to CustomPaper20 constants of this class equals an
                ' EComSizeCode name, so CBySizeCounterInfoList.GetByType never finds an entry
                ' whose SizeCode holds one of them.
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        ''' <summary>
        ''' 用紙種類
        ''' </summary>
        ''' <remarks></remarks>
        Private myPaperType As String = ""
        ''' <summary>
        ''' 用紙種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property

        ''' <summary>
        ''' 枚数です。
        ''' </summary>
        ''' <remarks></remarks>
        Private myCount As String = ""
        ''' <summary>
        ''' 枚数です。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBySizeCounterInfo
            ' All four fields are strings, so plain assignment gives a copy that shares nothing
            ' mutable with this object.
            Dim myObj As New CBySizeCounterInfo
            With myObj
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Copy = myObj
            myObj = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' Index takes part in the comparison, so two entries with the same size, paper type
            ' and count still differ when their Index differs. All fields are compared as ordinal
            ' text, so counts "0" and "00" are unequal. A Nothing argument throws.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.PaperType.Equals(.PaperType) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Equals = True
        End Function

#End Region
    End Class

End Namespace
