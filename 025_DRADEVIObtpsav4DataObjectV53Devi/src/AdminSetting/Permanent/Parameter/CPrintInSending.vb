' Holds the settings for printing while sending: one nested CForcedPrintInSending object and three
' strings, serialized under the XML type name PrintInSending. Copy builds a new instance, asks the
' nested object for its own Copy and assigns the strings. Equals checks the same four members in
' the same order and returns False at the first difference. A member added to the class has to go
' into both methods, or copies will drop it and comparisons will ignore it.
Option Strict On
Option Explicit On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType("PrintInSending")> Public Class CPrintInSending
        ''' <summary>
        ''' The nested object goes through its own Copy, so the new instance does not hold the same
        ''' ForcedPrintInSending reference. Strings are immutable, so assigning them is a full copy.
        ''' </summary>
        Public Function Copy() As CPrintInSending
            Dim objNew As New CPrintInSending      ' Create Instance


            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  
                .ForcedPrintInSending = Me.ForcedPrintInSending.Copy()

                ' My Class members copy
                .LongPaperSend = Me.LongPaperSend
                .PdfMargeType = Me.PdfMargeType
                .PrintInFaxSending = Me.PrintInFaxSending
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because reading .ForcedPrintInSending on it throws
        ''' NullReferenceException. The string checks are ordinal and case-sensitive, so "On" and
        ''' "on" count as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintInSending) As Boolean
            With objInfo
                If (Me.ForcedPrintInSending.Equals(.ForcedPrintInSending) = False) Then Return (False)

                If (Me.LongPaperSend.Equals(.LongPaperSend) = False) Then Return (False)
                If (Me.PdfMargeType.Equals(.PdfMargeType) = False) Then Return (False)
                If (Me.PrintInFaxSending.Equals(.PrintInFaxSending) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

        ''' <summary>
        ''' This field is created with the instance, so it is only Nothing if a caller assigns
        ''' Nothing, and then Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private myForcedPrintInSending As New CForcedPrintInSending     ' 強制送信印刷              
        Private myLongPaperSend As String = ""              ' 長尺紙送信              
        Private myPdfMargeType As String = ""              ' PDF結合印刷種別              
        Private myPrintInFaxSending As String = ""              ' 送信時のFAX印刷              

        Public Property ForcedPrintInSending() As CForcedPrintInSending
            Get
                Return (myForcedPrintInSending)
            End Get
            Set(ByVal Value As CForcedPrintInSending)
                myForcedPrintInSending = Value
            End Set
        End Property

        Public Property LongPaperSend() As String
            Get
                Return (myLongPaperSend)
            End Get
            Set(ByVal Value As String)
                myLongPaperSend = Value
            End Set
        End Property

        Public Property PdfMargeType() As String
            Get
                Return (myPdfMargeType)
            End Get
            Set(ByVal Value As String)
                myPdfMargeType = Value
            End Set
        End Property

        Public Property PrintInFaxSending() As String
            Get
                Return (myPrintInFaxSending)
            End Get
            Set(ByVal Value As String)
                myPrintInFaxSending = Value
            End Set
        End Property

    End Class
End Namespace
