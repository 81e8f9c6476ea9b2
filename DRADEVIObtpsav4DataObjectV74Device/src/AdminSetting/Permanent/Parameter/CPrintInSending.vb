' Groups the print-in-sending settings: one nested CForcedPrintInSending object and three plain
' strings, LongPaperSend, PdfMargeType and PrintInFaxSending. The constructor sets every member to
' a new object or an empty string, which lets Copy and Equals reach each member of a fresh
' instance. Copy assigns the nested object's own Copy result and carries the strings across.
' Equals compares the four members in order and stops at the first difference.
Namespace AdminSetting.Permanent.Parameter

#Region " Class CPrintInSending "

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrintInSending

#Region " Members "

        ''' <summary>
        ''' The ForcedPrintInSending setter also accepts Nothing; if it is given Nothing, Copy and
        ''' Equals raise NullReferenceException.
        ''' </summary>
        Private myForcedPrintInSending As CForcedPrintInSending
        Private myLongPaperSend As String
        Private myPdfMargeType As String
        Private myPrintInFaxSending As String

#End Region

#Region " Constructor "

        Public Sub New()
            myForcedPrintInSending = New CForcedPrintInSending
            ' Empty strings rather than Nothing keep the instance Equals calls in Equals from
            ' throwing on a new object.
            myLongPaperSend = ""
            myPdfMargeType = ""
            myPrintInFaxSending = ""
        End Sub

#End Region

#Region " Properties "

        Public Property ForcedPrintInSending() As CForcedPrintInSending
            Get
                Return Me.myForcedPrintInSending
            End Get
            Set(ByVal Value As CForcedPrintInSending)
                Me.myForcedPrintInSending = Value
            End Set
        End Property

        Public Property LongPaperSend() As String
            Get
                Return Me.myLongPaperSend
            End Get
            Set(ByVal Value As String)
                Me.myLongPaperSend = Value
            End Set
        End Property

        Public Property PdfMargeType() As String
            Get
                Return Me.myPdfMargeType
            End Get
            Set(ByVal Value As String)
                Me.myPdfMargeType = Value
            End Set
        End Property

        Public Property PrintInFaxSending() As String
            Get
                Return Me.myPrintInFaxSending
            End Get
            Set(ByVal Value As String)
                Me.myPrintInFaxSending = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CPrintInSending
            Dim objCopy As New CPrintInSending

            With objCopy
                ' The nested object is duplicated through its own Copy rather than assigned by
                ' reference.
                .ForcedPrintInSending = Me.ForcedPrintInSending.Copy()
                .LongPaperSend = Me.LongPaperSend
                .PdfMargeType = Me.PdfMargeType
                .PrintInFaxSending = Me.PrintInFaxSending
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' The argument must not be Nothing. String members are compared ordinally and
        ''' case-sensitively, and the nested object is compared by its own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintInSending) As Boolean

            With objInfo
                If Not ForcedPrintInSending.Equals(.ForcedPrintInSending) Then Return False
                If Not LongPaperSend.Equals(.LongPaperSend) Then Return False
                If Not PdfMargeType.Equals(.PdfMargeType) Then Return False
                If Not PrintInFaxSending.Equals(.PrintInFaxSending) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
