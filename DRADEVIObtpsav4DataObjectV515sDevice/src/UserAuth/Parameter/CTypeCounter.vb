' Holds one counter entry, a type key and its count, both kept as text and serialized as
' TypeCounter with a Type element. The constants list the type keys in total, copy, print and
' scan/fax groups. The groups reuse the same strings: TOTAL_COUNTER_TYPE_Bw, COPY_COUNTER_TYPE_Bw
' and PRINT_COUNTER_TYPE_Bw are all "Bw", so a key alone does not say which group it came from.
' Copy gives a separate instance with the same two strings, and Equals compares both strings, so a
' copy equals its source until one of them changes.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>件数管理情報1件あたりを表すオブジェクト</summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="TypeCounter")> _
    Public Class CTypeCounter

#Region "定数の定義"

        ''' <summary>総件数の種別を表す値、白黒出力</summary>
        Public Const TOTAL_COUNTER_TYPE_Bw As String = "Bw"
        ''' <summary>総件数の種別を表す値、白黒出力（大サイズ用紙）</summary>
        Public Const TOTAL_COUNTER_TYPE_BwLarge As String = "BwLarge"
        ''' <summary>総件数の種別を表す値、フルカラー出力</summary>
        Public Const TOTAL_COUNTER_TYPE_FullColor As String = "FullColor"
        ''' <summary>総件数の種別を表す値、フルカラー出力（大サイズ用紙）</summary>
        Public Const TOTAL_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        ''' <summary>総件数の種別を表す値、単色カラー出力</summary>
        Public Const TOTAL_COUNTER_TYPE_MonoColor As String = "MonoColor"
        ''' <summary>総件数の種別を表す値、単色カラー出力（大サイズ用紙）</summary>
        Public Const TOTAL_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        ''' <summary>総件数の種別を表す値、2色カラー出力</summary>
        Public Const TOTAL_COUNTER_TYPE_BiColor As String = "BiColor"
        ''' <summary>総件数の種別を表す値、2色カラー出力（大サイズ用紙）</summary>
        Public Const TOTAL_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>総件数の種別を表す値、両面出力（廃止）</summary>
        Public Const TOTAL_COUNTER_TYPE_Duplex As String = "Duplex"
        ''' <summary>総件数の種別を表す値、総出力数</summary>
        Public Const TOTAL_COUNTER_TYPE_Total As String = "Total"
        ''' <summary>総件数の種別を表す値、総出力数（大サイズ用紙）</summary>
        Public Const TOTAL_COUNTER_TYPE_TotalLarge As String = "TotalLarge"
        ''' <summary>総件数の種別を表す値、文書数</summary>
        Public Const TOTAL_COUNTER_TYPE_Document As String = "Document"
        ''' <summary>総件数の種別を表す値、用紙数</summary>
        Public Const TOTAL_COUNTER_TYPE_Paper As String = "Paper"
        ''' <summary>総件数の種別を表す値、裏面ページ総数</summary>
        Public Const TOTAL_COUNTER_TYPE_DuplexTotal As String = "DuplexTotal"
        ''' <summary>総件数の種別を表す値、印刷ページ総数</summary>
        Public Const TOTAL_COUNTER_TYPE_PrintPageTotal As String = "PrintPageTotal"

        ''' <summary>コピー件数の種別を表す値、白黒出力</summary>
        Public Const COPY_COUNTER_TYPE_Bw As String = "Bw"
        ''' <summary>コピー件数の種別を表す値、白黒出力（大サイズ用紙）</summary>
        Public Const COPY_COUNTER_TYPE_BwLarge As String = "BwLarge"
        ''' <summary>コピー件数の種別を表す値、フルカラー出力</summary>
        Public Const COPY_COUNTER_TYPE_FullColor As String = "FullColor"
        ''' <summary>コピー件数の種別を表す値、フルカラー出力（大サイズ用紙）</summary>
        Public Const COPY_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        ''' <summary>コピー件数の種別を表す値、単色カラー出力</summary>
        Public Const COPY_COUNTER_TYPE_MonoColor As String = "MonoColor"
        ''' <summary>コピー件数の種別を表す値、単色カラー出力（大サイズ用紙）</summary>
        Public Const COPY_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        ''' <summary>コピー件数の種別を表す値、2色カラー出力</summary>
        Public Const COPY_COUNTER_TYPE_BiColor As String = "BiColor"
        ''' <summary>コピー件数の種別を表す値、2色カラー出力（大サイズ用紙）</summary>
        Public Const COPY_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>コピー件数の種別を表す値、総出力数</summary>
        Public Const COPY_COUNTER_TYPE_Total As String = "Total"
        ''' <summary>コピー件数の種別を表す値、総出力数（大サイズ用紙）</summary>
        Public Const COPY_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>印刷件数の種別を表す値、白黒出力</summary>
        Public Const PRINT_COUNTER_TYPE_Bw As String = "Bw"
        ''' <summary>印刷件数の種別を表す値、白黒出力（大サイズ用紙）</summary>
        Public Const PRINT_COUNTER_TYPE_BwLarge As String = "BwLarge"
        ''' <summary>印刷件数の種別を表す値、フルカラー出力</summary>
        Public Const PRINT_COUNTER_TYPE_FullColor As String = "FullColor"
        ''' <summary>印刷件数の種別を表す値、フルカラー出力（大サイズ用紙）</summary>
        Public Const PRINT_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        ''' <summary>印刷件数の種別を表す値、2色カラー出力</summary>
        Public Const PRINT_COUNTER_TYPE_BiColor As String = "BiColor"
        ''' <summary>印刷件数の種別を表す値、2色カラー出力（大サイズ用紙）</summary>
        Public Const PRINT_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>印刷件数の種別を表す値、総出力数</summary>
        Public Const PRINT_COUNTER_TYPE_Total As String = "Total"
        ''' <summary>印刷件数の種別を表す値、総出力数（大サイズ用紙）</summary>
        Public Const PRINT_COUNTER_TYPE_TotalLarge As String = "TotalLarge"


        ''' <summary>Scan/Fax件数の種別を表す値、印刷総数（白黒）</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalBw As String = "PrintTotalBw"
        ''' <summary>Scan/Fax件数の種別を表す値、印刷総数（カラー）</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalColor As String = "PrintTotalColor"
        ''' <summary>Scan/Fax件数の種別を表す値、印刷総数</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotal As String = "PrintTotal"
        ''' <summary>Scan/Fax件数の種別を表す値、印刷総数（大サイズ用紙）</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintLarge As String = "PrintLarge"
        ''' <summary>Scan/Fax件数の種別を表す値、Fax送信総数</summary>
        Public Const SCANFAX_COUNTER_TYPE_FaxSend As String = "FaxSend"
        ''' <summary>Scan/Fax件数の種別を表す値、原稿読取総数</summary>
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadTotal As String = "DocumentReadTotal"
        ''' <summary>Scan/Fax件数の種別を表す値、原稿読取総数（大サイズ用紙）</summary>
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadLarge As String = "DocumentReadLarge"
        ''' <summary>Scan/Fax件数の種別を表す値、印刷白黒総数（大サイズ用紙）</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintLargeBw As String = "PrintLargeBw"
        ''' <summary>Scan/Fax件数の種別を表す値、印刷カラー総数（大サイズ用紙）</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintLargeColor As String = "PrintLargeColor"
        ''' <summary>Scan/Fax件数の種別を表す値、Docx/ofd/xps/OcrOff</summary>
        Public Const SCANFAX_COUNTER_TYPE_DocxOcrOff As String = "DocxOcrOff"
        ''' <summary>Scan/Fax件数の種別を表す値、Docx/ofd/xps/OcrOn</summary>
        Public Const SCANFAX_COUNTER_TYPE_DocxOcrOn As String = "DocxOcrOn"
        ''' <summary>Scan/Fax件数の種別を表す値、Xlsx/OcrOff</summary>
        Public Const SCANFAX_COUNTER_TYPE_XlsxOcrOff As String = "XlsxOcrOff"
        ''' <summary>Scan/Fax件数の種別を表す値、Xlsx/OcrOn</summary>
        Public Const SCANFAX_COUNTER_TYPE_XlsxOcrOn As String = "XlsxOcrOn"
        ''' <summary>Scan/Fax件数の種別を表す値、Pptx/OcrOff</summary>
        Public Const SCANFAX_COUNTER_TYPE_PptxOcrOff As String = "PptxOcrOff"
        ''' <summary>Scan/Fax件数の種別を表す値、Pptx/OcrOn</summary>
        Public Const SCANFAX_COUNTER_TYPE_PptxOcrOn As String = "PptxOcrOn"

#End Region

#Region "メンバー変数の宣言"

        ''' <summary>
        ''' Key matched against the type constants. It is serialized under the element name Type
        ''' through the CounterType attribute.
        ''' </summary>
        Private myCounterType As String
        ''' <summary>
        ''' The count is held as a string, not a number, so non-numeric text read from XML passes
        ''' through unchanged. Any parsing happens in the code that reads it.
        ''' </summary>
        Private myCount As String

#End Region

#Region "プロパティの定義"
        ''' <summary>件数の種別</summary>
        <Xml.Serialization.XmlElementAttribute(ElementName:="Type")> _
        Public Property CounterType() As String
            Get
                Return myCounterType
            End Get
            Set(ByVal Value As String)
                ' Not checked against the constants, so a string that no constant names is stored
                ' as given.
                myCounterType = Value
            End Set
        End Property

        ''' <summary>件数</summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                ' Stored as given, so text such as "abc" or "" is accepted here.
                myCount = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Both fields start as empty strings rather than Nothing, so Equals can call
            ' String.Equals on a newly built object.
            myCounterType = ""      '件数の種別
            ' An empty count is "", not "0". Code that needs a number must handle "" itself.
            myCount = ""            '件数
        End Sub
#End Region

#Region "メソッドの定義"
        ''' <summary>データのコピーを作成します</summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CTypeCounter
            ' Builds a fresh instance and copies both strings into it. Strings are immutable, so a
            ' later assignment on either object does not show in the other.
            Dim objInfo As CTypeCounter
            objInfo = New CTypeCounter
            With objInfo
                .CounterType = Me.CounterType
                .Count = Me.Count
            End With
            ' Assigning to the function name sets the return value that the function hands back.
            Copy = objInfo
        End Function

        ''' <summary>データを比較します</summary>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTypeCounter) As Boolean
            ' This overloads Object.Equals rather than overriding it, so lookups made through
            ' Object, such as ArrayList.IndexOf, still compare by reference. objInfo must not be
            ' Nothing.
            With objInfo
                ' Ordinal and case-sensitive, so "bw" and "Bw" differ. A Nothing CounterType on
                ' this object throws, while a Nothing on the other side gives False.
                If Not Me.CounterType.Equals(.CounterType) Then Return False
                ' The count is compared as text, so "5" and "05" are unequal even though they are
                ' the same number.
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            ' Reached only when both the type and the count match.
            Return True
        End Function
#End Region

    End Class
End Namespace
