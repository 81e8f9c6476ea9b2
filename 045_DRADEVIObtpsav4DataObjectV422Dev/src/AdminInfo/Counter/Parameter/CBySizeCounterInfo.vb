' Holds one per-size counter entry as four strings: an index, a size code, a paper type and a
' count. CBySizeCounterInfoList.GetByType finds entries by SizeCode and converts Count to a
' number, so those two strings carry the lookup. Copy and Equals treat all four fields alike,
' copying references to the immutable strings and comparing them ordinally.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

#Region " フィールド "

        Private myIndex As String
        Private mySizeCode As String
        Private myPaperType As String
        ''' <summary>
        ''' Count is kept as text; it is converted with Convert.ToInt64 only when
        ''' CBySizeCounterInfoList.GetByType returns it.
        ''' </summary>
        Private myCount As String

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' String型 インデックス
        ''' </summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 Size Code
        ''' </summary>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 カウンタ種類
        ''' </summary>
        Public Property PaperType() As String
            Get
                Return Me.myPaperType
            End Get
            Set(ByVal Value As String)
                Me.myPaperType = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 枚数
        ''' </summary>
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' All four fields start as empty strings, so Copy and Equals never meet Nothing unless a
        ''' setter assigns it later.
        ''' </summary>
        Public Sub New()
            Me.myIndex = ""
            Me.mySizeCode = ""
            Me.myPaperType = ""
            Me.myCount = ""
        End Sub

#End Region

#Region " Copy() "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自クラスのインスタンス</returns>
        Public Function Copy() As CBySizeCounterInfo

            'インスタンス生成
            Dim objInfo As New CBySizeCounterInfo

            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With

            Return objInfo
        End Function
#End Region

#Region " Equals() "
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' objInfo must not be Nothing. Fields are compared in order, and the first ordinal,
            ' case-sensitive mismatch returns False; for example, SizeCode "A4" against "a4" fails
            ' before PaperType is read. This overload leaves Object.Equals untouched.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.PaperType.Equals(.PaperType) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
