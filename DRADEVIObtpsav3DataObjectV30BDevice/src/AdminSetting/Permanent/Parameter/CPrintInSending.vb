' Groups send-time print settings: a nested forced-print object plus three string values, all
' serialized to XML under the XmlType namespace. Copy fills the new instance's nested object
' through the nested type's own Copy instead of reusing the reference. Equals hands the nested
' object to that type's Equals before comparing the strings in declaration order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrintInSending
        ''' <summary>
        ''' Created together with the instance, so ForcedPrintInSending is not Nothing unless a
        ''' caller assigns Nothing. Copy and Equals both call into it without a check.
        ''' </summary>
        Private myForcedPrintInSending As New CForcedPrintInSending

        Private myLongPaperSend As String = ""
        Private myPdfMargeType As String = ""
        Private myPrintInFaxSending As String = ""

        Public Property ForcedPrintInSending() As CForcedPrintInSending
            Set(ByVal Value As CForcedPrintInSending)
                myForcedPrintInSending = Value
            End Set
            Get
                Return myForcedPrintInSending
            End Get
        End Property

        Public Property LongPaperSend() As String
            Set(ByVal Value As String)
                myLongPaperSend = Value
            End Set
            Get
                Return myLongPaperSend
            End Get
        End Property

        Public Property PdfMargeType() As String
            Set(ByVal Value As String)
                myPdfMargeType = Value
            End Set
            Get
                Return myPdfMargeType
            End Get
        End Property

        Public Property PrintInFaxSending() As String
            Set(ByVal Value As String)
                myPrintInFaxSending = Value
            End Set
            Get
                Return myPrintInFaxSending
            End Get
        End Property

        Public Function Copy() As CPrintInSending
            Dim objInfoCopy As New CPrintInSending
            With objInfoCopy
                .ForcedPrintInSending = ForcedPrintInSending.Copy
                .LongPaperSend = LongPaperSend
                .PdfMargeType = PdfMargeType
                .PrintInFaxSending = PrintInFaxSending
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch, and the nested settings are checked first. String
        ''' comparison is case-sensitive, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintInSending) As Boolean
            With objInfo
                If Not ForcedPrintInSending.Equals(.ForcedPrintInSending) Then Return False
                If Not LongPaperSend.Equals(.LongPaperSend) Then Return False
                If Not PdfMargeType.Equals(.PdfMargeType) Then Return False
                If Not PrintInFaxSending.Equals(.PrintInFaxSending) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
