' Describes one paper-size counter entry as four text fields (index, size code, paper type and
' count) for XML serialization. It also defines twenty public string constants named CUSTOMPAPER1
' to CUSTOMPAPER20. The constructor starts every field as an empty string, which Copy and Equals
' rely on because they read each field of Me without null checks. Copy builds a new instance and
' assigns the four strings, and Equals compares them in the same order, stopping at the first
' difference.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

Namespace AdminInfo.Counter.Parameter

	''' <summary>
	''' [クラス] 
	''' カウンター情報定義-ラージフォーマットカウンター
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        'メンバー変数
        Private myIndex As String
        ''' <summary>
        ''' Count is kept as text; CBySizeCounterInfoList.GetByType converts it to a number only
        ''' when an entry is looked up.
        ''' </summary>
        Private mySizeCode As String
        Private myPaperType As String
        Private myCount As String

        '注意事項
        'プロパティ名と同値の定数定義をしないでください。
        'SerializeObject(Object)で処理する際にenumの同値の定数との比較を
        '行っているため、同値の定数が定義されている場合定数値に置き換わって
        'シリアライズされてしまいます。
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        ''' <summary>
        ''' Each constant's value is the text CustomPaper followed by the same number as in the
        ''' constant's name, running from 1 through 20.
        ''' </summary>
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"

        'プロパティ(テキスト)
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()
            ' Non-Nothing defaults keep the Me-side calls in Equals from dereferencing Nothing.
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CBySizeCounterInfoクラス(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBySizeCounterInfo

            Dim oInstance As New CBySizeCounterInfo
            With oInstance
                ' Plain assignment is enough for a deep copy here because every field is an
                ' immutable string.
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With

            Return oInstance

        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean

            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive, so counts of
            ' "10" and "010" are unequal even though both parse to ten. A Nothing field in objInfo
            ' makes the result False.
            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.SizeCode.Equals(.SizeCode)) Then Return False
                If Not (Me.PaperType.Equals(.PaperType)) Then Return False
                If Not (Me.Count.Equals(.Count)) Then Return False
            End With

            Return True

        End Function

	End Class

End Namespace
