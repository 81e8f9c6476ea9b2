' Holds a print flag as text plus a start time and an end time, each a
' Common.CCommonTimeAccessValue. New creates both time objects, Copy copies the flag and calls
' each time's own Copy, and Equals compares the flag exactly before handing each time to that
' type's Equals, stopping at the first difference. No Boolean view of the flag is offered here.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CNightTime

        Private myPrintOn As String
        Private myStartTime As Common.CCommonTimeAccessValue
        Private myEndTime As Common.CCommonTimeAccessValue

        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintOn() As String
            Get
                Return myPrintOn
            End Get
            Set(ByVal value As String)
                myPrintOn = value
            End Set
        End Property

        ''' <summary>
        ''' Start time
        ''' </summary>
        Public Property StartTime() As Common.CCommonTimeAccessValue
            Get
                Return myStartTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myStartTime = value
            End Set
        End Property

        ''' <summary>
        ''' End time
        ''' </summary>
        Public Property EndTime() As Common.CCommonTimeAccessValue
            Get
                Return myEndTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myEndTime = value
            End Set
        End Property

#Region "Constructor"
        Public Sub New()
            ' The flag starts empty rather than null, so Equals can call String.Equals on a fresh
            ' instance.
            myPrintOn = ""
            ' Both times are created here because Copy and Equals call members on them without
            ' null checks.
            myStartTime = New Common.CCommonTimeAccessValue
            myEndTime = New Common.CCommonTimeAccessValue
        End Sub
#End Region

#Region "Functions"
        Public Function Copy() As CNightTime
            Dim objCopyDest As New CNightTime

            With objCopyDest
                .PrintOn = Me.PrintOn
                ' Copied through the time type's own Copy rather than assigned by reference.
                .StartTime = Me.StartTime.Copy
                .EndTime = Me.EndTime.Copy
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CNightTime) As Boolean
            With objInfo
                ' Case-sensitive text match; a null objInfo throws here rather than returning
                ' False.
                If Me.PrintOn.Equals(.PrintOn) = False Then Return False
                If Me.StartTime.Equals(.StartTime) = False Then Return False
                If Me.EndTime.Equals(.EndTime) = False Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
