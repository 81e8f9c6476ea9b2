' Holds a size code and a count, both as text and starting empty. Copy returns a separate object
' with the same two strings, and Equals compares them in order using ordinal, case-sensitive
' string equality.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter

        Private mySizeCode As String
        ''' <summary>
        ''' The count is text, so Equals treats "5" and "05" as different.
        ''' </summary>
        Private myCount As String

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        Public Sub New()
            mySizeCode = ""
            myCount = ""
        End Sub

        Public Function Copy() As CSizeCounter
            Dim myClone As New CSizeCounter
            With myClone
                .SizeCode = Me.SizeCode
                .Count = Me.Count
            End With
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CSizeCounter) As Boolean
            With objInfo
                ' A Nothing argument, or a field set to Nothing on this side, throws
                ' NullReferenceException.
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
