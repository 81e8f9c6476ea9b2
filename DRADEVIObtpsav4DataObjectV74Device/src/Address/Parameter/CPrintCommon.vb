' Holds the common print settings: copies, paper source and duplex binding direction as strings,
' plus nested output-tray and sort objects. Copy assigns the strings and calls Copy on the two
' nested objects so the result shares no mutable state with the original. Equals compares the same
' five members in order and returns False at the first difference. The class has no SetDefault, so
' the field initializers give the only defaults.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' 共通設定係
    ''' inf_Device_Parameter_User_Printer_Printに対応
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CPrintCommon

#Region "Membars"

        ''' <summary>
        ''' String fields start empty rather than Nothing, so Equals can call String.Equals on them
        ''' for a new instance without a null check.
        ''' </summary>
        Private myCopies As String = ""

        Private myPaperSource As String = ""
        '''<summary>
        '''部数
        '''</summary>
        Public Property Copies() As String
            Get
                Return myCopies
            End Get
            Set(ByVal Value As String)
                myCopies = Value
            End Set
        End Property

        '''<summary>
        '''給紙トレイ
        '''</summary>
        Public Property PaperSource() As String
            Get
                Return myPaperSource
            End Get
            Set(ByVal Value As String)
                myPaperSource = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance; Copy and Equals call into it and would throw
        ''' NullReferenceException if it were set to Nothing.
        ''' </summary>
        Private myOutputTrayInfo As COutputTrayInfo = New COutputTrayInfo
        Public Property OutputTrayInfo() As COutputTrayInfo
            Get
                Return myOutputTrayInfo
            End Get
            Set(ByVal Value As COutputTrayInfo)
                myOutputTrayInfo = Value
            End Set
        End Property


        Private myDuplexMode As String = ""
        ''' <summary>
        ''' 両面のとじ方向
        ''' </summary>
        Public Property DuplexMode() As String
            Get
                Return myDuplexMode
            End Get
            Set(ByVal Value As String)
                myDuplexMode = Value
            End Set
        End Property


        Private mySort As CSort = New CSort
        '''<summary>
        '''ソート情報
        '''</summary>
        Public Property Sort() As CSort
            Get
                Return mySort
            End Get
            Set(ByVal Value As CSort)
                mySort = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CPrintCommon
            Dim objInf As New CPrintCommon
            With objInf
                .Copies = Copies
                .PaperSource = PaperSource
                ' OutputTrayInfo and Sort are copied through their own Copy methods, giving the
                ' new instance separate objects.
                .OutputTrayInfo = OutputTrayInfo.Copy()
                .DuplexMode = DuplexMode
                .Sort = Sort.Copy
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintCommon) As Boolean
            ' objInfo must not be Nothing; the first member access would throw
            ' NullReferenceException.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so copies of "1" and "01" count as
                ' different.
                If Not Me.Copies.Equals(.Copies) Then Return False
                If Not Me.PaperSource.Equals(.PaperSource) Then Return False
                If Not Me.OutputTrayInfo.Equals(.OutputTrayInfo) Then Return False
                If Not Me.DuplexMode.Equals(.DuplexMode) Then Return False
                If Not Me.Sort.Equals(.Sort) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
