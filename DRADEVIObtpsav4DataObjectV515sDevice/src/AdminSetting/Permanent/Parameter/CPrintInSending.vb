Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 送信中に印刷
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="PrintInSending")> _
    Public Class CPrintInSending

#Region "Member"
        ''' <summary>
        ''' 強制受信優先
        ''' </summary>
        ''' <remarks></remarks>
        Private myForcedPrintInSending As CForcedPrintInSending = New CForcedPrintInSending()
        ''' <summary>
        ''' 送信中の原稿を長尺原稿に分割 on/off
        ''' </summary>
        ''' <remarks></remarks>
        Private myLongPaperSend As String = ""
        ''' <summary>
        ''' PDF結合単位
        ''' </summary>
        ''' <remarks></remarks>
        Private myPdfMargeType As String = ""
        ''' <summary>
        ''' FaxOne送信中に受信印刷
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintInFaxSending As String = ""
#End Region

#Region "Properties"
        ''' <summary>
        ''' 強制受信優先
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForcedPrintInSending() As CForcedPrintInSending
            Get
                Return myForcedPrintInSending
            End Get
            Set(ByVal Value As CForcedPrintInSending)
                ' This replaces the instance created with the object. Assigning Nothing makes the
                ' next Copy or Equals fail.
                myForcedPrintInSending = Value
            End Set
        End Property
        ''' <summary>
        ''' 送信中の原稿を長尺原稿に分割 on/off
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LongPaperSend() As String
            Get
                Return myLongPaperSend
            End Get
            Set(ByVal Value As String)
                myLongPaperSend = Value
            End Set
        End Property
        ''' <summary>
        ''' PDF結合単位
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdfMargeType() As String
            Get
                Return myPdfMargeType
            End Get
            Set(ByVal Value As String)
                myPdfMargeType = Value
            End Set
        End Property
        ''' <summary>
        ''' FaxOne送信中に受信印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintInFaxSending() As String
            Get
                Return myPrintInFaxSending
            End Get
            Set(ByVal Value As String)
                myPrintInFaxSending = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintInSending
            ' ForcedPrintInSending is copied through its own Copy, so the two objects do not share
            ' it; the three strings are assigned directly. ForcedPrintInSending must not be
            ' Nothing here.
            Dim objInfo As CPrintInSending = New CPrintInSending
            With objInfo
                .ForcedPrintInSending = Me.ForcedPrintInSending.Copy()
                .LongPaperSend = Me.LongPaperSend
                .PdfMargeType = Me.PdfMargeType
                .PrintInFaxSending = Me.PrintInFaxSending
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintInSending) As Boolean
            With objInfo
                ' The nested object is compared first through its own Equals, then the three
                ' strings ordinally and case-sensitively. The first difference returns False.
                ' objInfo must not be Nothing.
                If Not Me.ForcedPrintInSending.Equals(.ForcedPrintInSending) Then Return False
                If Not Me.LongPaperSend.Equals(.LongPaperSend) Then Return False
                If Not Me.PdfMargeType.Equals(.PdfMargeType) Then Return False
                If Not Me.PrintInFaxSending.Equals(.PrintInFaxSending) Then Return False
            End With
            ' Reached only when all four settings match. The strings start as empty text, so two
            ' new objects agree on them without any property being set.
            Return True
        End Function
#End Region

    End Class
End Namespace
