' Holds three eco-related counts as strings: color printed pages, duplex prints and page-reduce
' prints. The constructor sets each to "0", not an empty string. Copy moves the three strings into
' a new instance. Equals needs all three to match as exact text. No member turns the values into
' numbers, so any arithmetic has to parse them first.
Namespace AdminInfo.Counter

    ''' <summary>
    ''' Places the serialized type in the given XML namespace. The XML serializer uses that
    ''' namespace for this class.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

#Region "フィールド"

        ''' <summary>
        ''' カラー印刷枚数
        ''' </summary>
        ''' <remarks></remarks>
        Private myColorPrintPage As String

        ''' <summary>
        ''' 両面印刷枚数
        ''' </summary>
        ''' <remarks></remarks>
        Private myDuplexPrint As String

        ''' <summary>
        ''' ページ集約枚数
        ''' </summary>
        ''' <remarks></remarks>
        Private myPageReduce As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' カラー印刷枚数の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                ' Stored as text with no numeric check, so a value that is not a number is kept as
                ' given.
                myColorPrintPage = Value
            End Set
        End Property

        ''' <summary>
        ''' 両面印刷枚数の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' ページ集約枚数の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each count starts at "0", so two new instances are equal. A count of "00" set later
            ' would not equal this default, because comparison is by text.
            myColorPrintPage = "0"
            myDuplexPrint = "0"
            myPageReduce = "0"
        End Sub
#End Region

#Region "インスタンスメソッド"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEcoIndex
            Dim objCopy As New CEcoIndex
            With objCopy
                ' Strings are immutable, so the copy keeps its values when the original's
                ' properties are later reassigned.
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns>True:同値/False:非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' objInfo must not be Nothing. If it is, reading .ColorPrintPage throws
            ' NullReferenceException.
            With CType(objInfo, CEcoIndex)
                ' The comparison is ordinal text, so "10" and "010" are unequal. The first
                ' mismatch returns False.
                If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then Return False
                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then Return False
                If Me.PageReduce.Equals(.PageReduce) = False Then Return False
            End With
            ' Reached only when all three counts match exactly.
            Return True
        End Function

#End Region

    End Class

End Namespace
