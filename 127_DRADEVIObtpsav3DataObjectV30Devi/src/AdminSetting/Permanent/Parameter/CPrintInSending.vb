' Holds settings for printing during sending: one nested CForcedPrintInSending object and three
' strings. Copy replaces the nested object with the result of its own Copy instead of sharing the
' reference. Equals hands the nested object to CForcedPrintInSending's Equals before comparing the
' strings ordinally. Both methods dereference the nested object without a null check.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrintInSending
        ''' <summary>
        ''' The nested object is created when the setting is built, so it is present on a new
        ''' instance. Copy and Equals dereference it directly, so assigning Nothing makes both throw
        ''' NullReferenceException.
        ''' </summary>
        Private myForcedPrintInSending As New CForcedPrintInSending
        Private myLongPaperSend As String = ""
        Private myPdfMargeType As String = ""
        Private myPrintInFaxSending As String = ""

        ''' <summary>
        ''' ForcedPrintInSending
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForcedPrintInSending() As CForcedPrintInSending
            Get
                ' This returns the live nested object. Changes made through it change this
                ' setting, not a copy.
                Return Me.myForcedPrintInSending
            End Get
            Set(ByVal Value As CForcedPrintInSending)
                ' The reference passed in is stored as is, so two settings given the same object
                ' share it.
                Me.myForcedPrintInSending = Value
            End Set
        End Property

        ''' <summary>
        ''' LongPaperSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LongPaperSend() As String
            Get
                Return Me.myLongPaperSend
            End Get
            Set(ByVal Value As String)
                Me.myLongPaperSend = Value
            End Set
        End Property

        ''' <summary>
        ''' PdfMargeType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdfMargeType() As String
            Get
                Return Me.myPdfMargeType
            End Get
            Set(ByVal Value As String)
                Me.myPdfMargeType = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintInFaxSending
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintInFaxSending() As String
            Get
                Return Me.myPrintInFaxSending
            End Get
            Set(ByVal Value As String)
                Me.myPrintInFaxSending = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintInSending
            Dim tmpInfo As New CPrintInSending
            With tmpInfo
                ' How deep this copy goes depends on CForcedPrintInSending.Copy. At the least, the
                ' new setting does not hold this instance's nested reference.
                .ForcedPrintInSending = Me.ForcedPrintInSending.Copy()
                .LongPaperSend = Me.LongPaperSend
                .PdfMargeType = Me.PdfMargeType
                .PrintInFaxSending = Me.PrintInFaxSending
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintInSending) As Boolean
            With objInfo
                ' The nested object is compared first, through CForcedPrintInSending's Equals. The
                ' three strings are checked only if it reports a match.
                If Me.ForcedPrintInSending.Equals(.ForcedPrintInSending) = False Then Return False
                If Me.LongPaperSend.Equals(.LongPaperSend) = False Then Return False
                If Me.PdfMargeType.Equals(.PdfMargeType) = False Then Return False
                If Me.PrintInFaxSending.Equals(.PrintInFaxSending) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
