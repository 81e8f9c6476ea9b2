' Pairs a counter type name with its count, both kept as text, and serializes the type under the
' element name Type. Copy and Equals cover both fields. New sets both to empty strings so neither
' starts as Nothing. The constants list type names for total, copy, print and scan/fax counters.
' Several groups repeat the same text: TOTAL_COUNTER_TYPE_Bw, COPY_COUNTER_TYPE_Bw and
' PRINT_COUNTER_TYPE_Bw are all Bw, so the text alone does not tell which group a counter belongs
' to.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTypeCounter

        Private myCounterType As String
        ''' <summary>
        ''' No numeric check is made here, so any string, including an empty one, can be stored as
        ''' the count.
        ''' </summary>
        Private myCount As String


        ''' <summary>
        ''' Renames the XML element, so XML written or read for this class uses Type rather than
        ''' CounterType.
        ''' </summary>
        <XmlElement(ElementName:="Type")> _
        Public Property CounterType() As String
            Get
                Return myCounterType
            End Get
            Set(ByVal value As String)
                myCounterType = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on a fresh instance
        ''' without failing.
        ''' </summary>
        Sub New()
            myCounterType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Both fields are immutable strings, so the new instance shares no mutable state with this
        ''' one.
        ''' </summary>
        Public Function Copy() As CTypeCounter
            Dim Info As New CTypeCounter
            With Info
                .CounterType = CounterType
                .Count = Count
            End With
            Return Info
        End Function

        ''' <summary>
        ''' Compares both fields ordinally and case-sensitively. This instance's fields and objInfo
        ''' must be non-Nothing, while a Nothing field on objInfo just gives False. This overload
        ''' takes a CTypeCounter and does not override Object.Equals, so lookups that go through
        ''' Object.Equals still compare references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTypeCounter) As Boolean
            With objInfo
                If Not CounterType.Equals(.CounterType) Then Return False
                If Not Count.Equals(.Count) Then Return False
                Return True
            End With
        End Function

        'カウンタータイプ
        ''' <summary>TOTAL集計種別B/W合計</summary>
        Public Const TOTAL_COUNTER_TYPE_Bw As String = "Bw"

        Public Const TOTAL_COUNTER_TYPE_BwLarge As String = "BwLarge"

        ''' <summary>TOTAL集計種別カラー</summary>
        Public Const TOTAL_COUNTER_TYPE_FullColor As String = "FullColor"


        Public Const TOTAL_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"

        ''' <summary>TOTAL集計種別TwinColor</summary>
        Public Const TOTAL_COUNTER_TYPE_MonoColor As String = "MonoColor"

        Public Const TOTAL_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        ''' <summary>TOTAL集計種別SingleColor</summary>
        Public Const TOTAL_COUNTER_TYPE_BiColor As String = "BiColor"

        Public Const TOTAL_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"

        ''' <summary>
        ''' Duplex, Document, Paper, DuplexTotal and PrintPageTotal exist only in the TOTAL group;
        ''' the COPY and PRINT groups stop at Total and TotalLarge.
        ''' </summary>
        Public Const TOTAL_COUNTER_TYPE_Duplex As String = "Duplex"

        ''' <summary>TOTAL集計種別Total</summary>
        Public Const TOTAL_COUNTER_TYPE_Total As String = "Total"

        Public Const TOTAL_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        Public Const TOTAL_COUNTER_TYPE_Document As String = "Document"

        Public Const TOTAL_COUNTER_TYPE_Paper As String = "Paper"

        Public Const TOTAL_COUNTER_TYPE_DuplexTotal As String = "DuplexTotal"

        ''' <summary>TOTAL集計種別PrintPageTotal</summary>
        Public Const TOTAL_COUNTER_TYPE_PrintPageTotal As String = "PrintPageTotal"

        ''' <summary>COPY集計種別B/W合計</summary>
        Public Const COPY_COUNTER_TYPE_Bw As String = "Bw"

        Public Const COPY_COUNTER_TYPE_BwLarge As String = "BwLarge"

        ''' <summary>COPY集計種別カラー</summary>
        Public Const COPY_COUNTER_TYPE_FullColor As String = "FullColor"

        Public Const COPY_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"

        ''' <summary>COPY集計種別TwinColor</summary>
        Public Const COPY_COUNTER_TYPE_MonoColor As String = "MonoColor"

        Public Const COPY_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"

        ''' <summary>COPY集計種別SingleColor</summary>
        Public Const COPY_COUNTER_TYPE_BiColor As String = "BiColor"

        Public Const COPY_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"

        ''' <summary>COPY集計種別Total</summary>
        Public Const COPY_COUNTER_TYPE_Total As String = "Total"

        Public Const COPY_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>PRINT集計種別B/W合計</summary>
        Public Const PRINT_COUNTER_TYPE_Bw As String = "Bw"

        ''' <summary>
        ''' Unlike the TOTAL and COPY groups, the PRINT group defines no MonoColor names.
        ''' </summary>
        Public Const PRINT_COUNTER_TYPE_BwLarge As String = "BwLarge"

        ''' <summary>PRINT集計種別カラー</summary>
        Public Const PRINT_COUNTER_TYPE_FullColor As String = "FullColor"

        Public Const PRINT_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"

        ''' <summary>PRINT集計種別SingleColor</summary>
        Public Const PRINT_COUNTER_TYPE_BiColor As String = "BiColor"

        Public Const PRINT_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>PRINT集計種別Total</summary>
        Public Const PRINT_COUNTER_TYPE_Total As String = "Total"

        Public Const PRINT_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>SCAN/FAX集計種別印刷枚数Bw集計</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalBw As String = "PrintTotalBw"

        ''' <summary>SCAN/FAX集計種別印刷枚数Color集計</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalColor As String = "PrintTotalColor"

        ''' <summary>SCAN/FAX集計種別印刷枚数Total集計</summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotal As String = "PrintTotal"

        ''' <summary>
        ''' None of the SCANFAX names share text with the TOTAL, COPY or PRINT names, so these
        ''' counters cannot collide with the other groups.
        ''' </summary>
        Public Const SCANFAX_COUNTER_TYPE_PrintLarge As String = "PrintLarge"

        ''' <summary>SCAN/FAX集計種別FAX送信枚数集計</summary>
        Public Const SCANFAX_COUNTER_TYPE_FaxSend As String = "FaxSend"

        ''' <summary>SCAN/FAX集計種別原稿読取枚数Total集計</summary>
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadTotal As String = "DocumentReadTotal"

        Public Const SCANFAX_COUNTER_TYPE_DocumentReadLarge As String = "DocumentReadLarge"

        Public Const SCANFAX_COUNTER_TYPE_PrintLargeBw As String = "PrintLargeBw"

        Public Const SCANFAX_COUNTER_TYPE_PrintLargeColor As String = "PrintLargeColor"

        ''' <summary>
        ''' Docx, Xlsx and Pptx each have an OcrOff and an OcrOn name.
        ''' </summary>
        Public Const SCANFAX_COUNTER_TYPE_DocxOcrOff As String = "DocxOcrOff"

        Public Const SCANFAX_COUNTER_TYPE_DocxOcrOn As String = "DocxOcrOn"

        Public Const SCANFAX_COUNTER_TYPE_XlsxOcrOff As String = "XlsxOcrOff"

        Public Const SCANFAX_COUNTER_TYPE_XlsxOcrOn As String = "XlsxOcrOn"

        Public Const SCANFAX_COUNTER_TYPE_PptxOcrOff As String = "PptxOcrOff"

        Public Const SCANFAX_COUNTER_TYPE_PptxOcrOn As String = "PptxOcrOn"

    End Class
End Namespace
