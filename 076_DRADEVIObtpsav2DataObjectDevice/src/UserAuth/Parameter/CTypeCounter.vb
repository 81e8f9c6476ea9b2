Namespace UserAuth.Parameter
    ''' <summary>
    ''' TypeCounter
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTypeCounter

        ''' <summary>
        ''' Total Bw
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_Bw As String = "Bw"
        ''' <summary>
        ''' Total BwLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_BwLarge As String = "BwLarge"
        ''' <summary>
        ''' Total FullColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_FullColor As String = "FullColor"
        ''' <summary>
        ''' Total FullColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        ''' <summary>
        ''' Total MonoColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_MonoColor As String = "MonoColor"
        ''' <summary>
        ''' Total MonoColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        ''' <summary>
        ''' Total BiColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_BiColor As String = "BiColor"
        ''' <summary>
        ''' Total BiColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>
        ''' Total Duplex
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_Duplex As String = "Duplex"
        ''' <summary>
        ''' Total Total
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_Total As String = "Total"
        ''' <summary>
        ''' Total TotalLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_TotalLarge As String = "TotalLarge"
        ''' <summary>
        ''' Total Document
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_Document As String = "Document"
        ''' <summary>
        ''' Total Paper
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TOTAL_COUNTER_TYPE_Paper As String = "Paper"

        ''' <summary>
        ''' Copy Bw
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_Bw As String = "Bw"
        ''' <summary>
        ''' Copy BwLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_BwLarge As String = "BwLarge"
        ''' <summary>
        ''' Copy FullColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_FullColor As String = "FullColor"
        ''' <summary>
        ''' Copy FullColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        ''' <summary>
        ''' Copy MonoColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_MonoColor As String = "MonoColor"
        ''' <summary>
        ''' Copy MonoColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_MonoColorLarge As String = "MonoColorLarge"
        ''' <summary>
        ''' Copy BiColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_BiColor As String = "BiColor"
        ''' <summary>
        ''' Copy BiColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>
        ''' Copy Total
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_Total As String = "Total"
        ''' <summary>
        ''' Copy TotalLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COPY_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>
        ''' Print Bw
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_Bw As String = "Bw"
        ''' <summary>
        ''' Print BwLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_BwLarge As String = "BwLarge"
        ''' <summary>
        ''' Print FullColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_FullColor As String = "FullColor"
        ''' <summary>
        ''' Print FullColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_FullColorLarge As String = "FullColorLarge"
        ''' <summary>
        ''' Print BiColor
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_BiColor As String = "BiColor"
        ''' <summary>
        ''' Print BiColorLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_BiColorLarge As String = "BiColorLarge"
        ''' <summary>
        ''' Print Total
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_Total As String = "Total"
        ''' <summary>
        ''' Print TotalLarge
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PRINT_COUNTER_TYPE_TotalLarge As String = "TotalLarge"

        ''' <summary>
        ''' ScanFax Bw
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalBw As String = "PrintTotalBw"
        ''' <summary>
        ''' ScanFax Color
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotalColor As String = "PrintTotalColor"
        ''' <summary>
        ''' ScanFax Print
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_PrintTotal As String = "PrintTotal"
        ''' <summary>
        ''' ScanFax Large
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_PrintLarge As String = "PrintLarge"
        ''' <summary>
        ''' ScanFax Send
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_FaxSend As String = "FaxSend"
        ''' <summary>
        ''' ScanFax Read
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadTotal As String = "DocumentReadTotal"
        ''' <summary>
        ''' ScanFax Read
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SCANFAX_COUNTER_TYPE_DocumentReadLarge As String = "DocumentReadLarge"

        ''' <summary>
        ''' CounterType holds one of the _COUNTER_TYPE_ constants above. The same text, such as "Bw"
        ''' or "Total", is shared by the Total, Copy and Print groups. The group is therefore told
        ''' apart only by which list in CTrackCounter holds the counter, not by this value. Lookups
        ''' in CTypeCounterCollection match this text exactly, so it must be spelt as the constant
        ''' is.
        ''' </summary>
        Private myCounterType As String = ""
        ''' <summary>
        ''' CounterType
        ''' </summary>
        Public Property CounterType() As String
            Get
                Return myCounterType
            End Get
            Set(ByVal Value As String)
                Me.myCounterType = Value
            End Set
        End Property

        ''' <summary>
        ''' Count is kept as text, and nothing in this class checks that it is numeric.
        ''' CTypeCounterCollection.SetCounterValue substitutes "0" only when it adds a new entry,
        ''' not when it updates one. GetCounterValue hands this text back unchanged.
        ''' </summary>
        Private myCount As String = ""
        ''' <summary>
        ''' Count
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                Me.myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTypeCounter
            'Instance
            Dim newObj As New CTypeCounter

            ' work aliases newObj, so the With block fills newObj. Both fields are strings, which
            ' are immutable, so the copy shares nothing that can later change.
            Dim work As CTypeCounter = newObj
            With work
                .CounterType = Me.CounterType
                .Count = Me.Count
            End With
            work = Nothing

            Copy = newObj
        End Function

        ''' <summary>
        ''' Compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTypeCounter) As Boolean

            ' objInfo must not be Nothing. Both fields compare as text, ordinally and
            ' case-sensitively. A Count of "05" does not equal "5", and a CounterType of "bw" does
            ' not equal "Bw". The first field that differs returns False.
            Dim master As CTypeCounter = objInfo
            If Me.CounterType.Equals(master.CounterType) = False Then
                Equals = False
            ElseIf Me.Count.Equals(master.Count) = False Then
                Equals = False
            Else
                master = Nothing
                Equals = True
            End If
        End Function

    End Class

End Namespace
