' Holds two receive-print settings as strings, one for printing from a PC and one for received
' faxes. Copy assigns both to a new instance. Equals compares them ordinally, PcPrint first, and
' returns False at the first difference.
Option Strict On
Option Explicit On
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CReceivePrint
        ''' <summary>
        ''' Both fields start empty, so default instances compare equal.
        ''' </summary>
        Private myPcPrint As String = ""              ' パソコンより印刷時
        Private myFaxPrint As String = ""              ' ファクス受信時

        Public Property PcPrint() As String
            Get
                Return (myPcPrint)
            End Get
            Set(ByVal Value As String)
                myPcPrint = Value
            End Set
        End Property

        Public Property FaxPrint() As String
            Get
                Return (myFaxPrint)
            End Get
            Set(ByVal Value As String)
                myFaxPrint = Value
            End Set
        End Property

        Public Function Copy() As CReceivePrint
            Dim objNew As New CReceivePrint      ' Create Instance


            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy
                .PcPrint = Me.PcPrint
                .FaxPrint = Me.FaxPrint
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because reading .PcPrint on it throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReceivePrint) As Boolean
            With objInfo
                If (Me.PcPrint.Equals(.PcPrint) = False) Then Return (False)
                If (Me.FaxPrint.Equals(.FaxPrint) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function
    End Class
End Namespace
