' Holds one authentication number's counters for XML exchange: the user number and type, plus five
' counter collections (total, copy, print and scan/fax by counter type, and total by paper size).
' The XmlType attribute fixes the serialized element name as AuthCounter. Copy builds a new object
' and passes each collection through its own Copy, and Equals compares field by field. The
' read-only TotalCounter, ColorCounter and BwCounter views derive their values from the total
' collection only. They are marked XmlIgnore, so the serializer skips them and they are recomputed
' on every read.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType("AuthCounter")> _
    Public Class CAuthCounter

        ''' <summary>
        ''' 認証番号
        ''' </summary>
        Private myAuthNo As String = ""

        ''' <summary>
        ''' ユーザー属性
        ''' </summary>
        Private myUserType As String = "User"


        ''' <summary>
        ''' 計の総カウンタ情報リスト
        ''' </summary>
        Private myTotalCounterList As New CTypeCounterCollection

        ''' <summary>
        ''' コピーカウンタ情報リスト
        ''' </summary>
        Private myCopyCounterList As New CTypeCounterCollection

        ''' <summary>
        ''' プリントカウンタ情報リスト
        ''' </summary>
        Private myPrintCounterList As New CTypeCounterCollection

        ''' <summary>
        ''' スキャン・FaxTXカウンタ情報リスト
        ''' </summary>
        Private myScanFaxCounterList As New CTypeCounterCollection

        ''' <summary>
        ''' サイズ別カウンタ情報リスト
        ''' </summary>
        Private myTotalSizeCounterList As New CSizeCounterCollection

        ''' <summary>
        ''' AuthNoプロパティ
        ''' </summary>
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "User" from the field initializer, but SetDefault blanks it to "", so a new
        ''' object and a reset one differ in this field.
        ''' </summary>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal Value As String)
                Me.myUserType = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the caller's collection instance itself, so later changes through
        ''' either reference are seen by both; use Copy when a separate collection is wanted.
        ''' </summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myTotalCounterList = Value
            End Set
        End Property

        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myCopyCounterList = Value
            End Set
        End Property
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myPrintCounterList = Value
            End Set
        End Property
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myScanFaxCounterList = Value
            End Set
        End Property
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal Value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CAuthCounter
            ' Strings are assigned directly because they are immutable. Each collection is passed
            ' through its own Copy instead of being assigned, so the result does not hold this
            ' object's collection references.
            Dim objInfo As New CAuthCounter
            With objInfo
                .AuthNo = AuthNo
                .UserType = UserType
                .TotalCounterList = TotalCounterList.Copy()
                .CopyCounterList = CopyCounterList.Copy()
                .PrintCounterList = PrintCounterList.Copy()
                .ScanFaxCounterList = ScanFaxCounterList.Copy()
                .TotalSizeCounterList = TotalSizeCounterList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">設定情報</param>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            ' objInfo must not be Nothing, because the first access to .AuthNo would throw
            ' NullReferenceException. Checks stop at the first difference. Strings compare with
            ' case-sensitive String.Equals, and collections compare through their own Equals.
            With objInfo
                If Not AuthNo.Equals(.AuthNo) Then Return False
                If Not UserType.Equals(.UserType) Then Return False
                If Not TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値に設定
        ''' </summary>
        Public Sub SetDefault()
            ' The collections are replaced with new empty instances rather than cleared, so any
            ' reference to the old collections taken earlier keeps its old contents.
            myAuthNo = ""
            myUserType = ""

            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub

        ''' <summary>
        ''' 総カウント
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' Reads only the "Total" entry of the total collection; the copy, print and
                ' scan/fax lists are not consulted.
                Return Me.myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        ''' <summary>
        ''' カラー
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property ColorCounter() As String
            Get
                ' Adds three entries of the total collection as Long values. For example, "100",
                ' "20" and "5" give 125, which is returned as the text "125". Each looked-up value
                ' must convert with CLng, or the getter throws InvalidCastException.
                Return CType(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")) _
                             + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) _
                             + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")), String)
            End Get
        End Property
        ''' <summary>
        ''' モノクロ
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property BwCounter() As String
            Get
                ' Returns the "Bw" entry of the total collection as it is, with no numeric
                ' conversion, unlike ColorCounter.
                Return Me.myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property
    End Class
End Namespace
