' Holds a validity window: a start and end time of type Device.Common.CCommonTime, plus a Period
' kept as text, all serialized by XmlSerializer. Copy and Equals pass the two times to
' CCommonTime's own Copy and Equals and handle Period as a string.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CValidity

        ''' <summary>
        ''' Both times are created with the instance so that Copy and Equals can call into them.
        ''' Setting either property to Nothing makes those calls raise NullReferenceException.
        ''' </summary>
        Private myStartDateTime As Device.Common.CCommonTime = New Device.Common.CCommonTime
        Private myEndDateTime As Device.Common.CCommonTime = New Device.Common.CCommonTime
        Private myPeriod As String = ""

        Public Property StartDateTime() As Device.Common.CCommonTime
            Get
                Return myStartDateTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myStartDateTime = Value
            End Set
        End Property

        Public Property EndDateTime() As Device.Common.CCommonTime
            Get
                Return myEndDateTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myEndDateTime = Value
            End Set
        End Property

        Public Property Period() As String
            Get
                Return myPeriod
            End Get
            Set(ByVal Value As String)
                myPeriod = Value
            End Set
        End Property

        ''' <summary>
        ''' The copy gets new time objects from CCommonTime.Copy rather than references to this
        ''' instance's times. Period is copied as a string.
        ''' </summary>
        Public Function Copy() As CValidity
            Dim stObj As New CValidity
            With stObj
                .StartDateTime = Me.StartDateTime.Copy()
                .EndDateTime = Me.EndDateTime.Copy()
                .Period = Me.Period
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' Checks the start time, then the end time, then Period, and returns False at the first
        ''' difference. A Nothing argument raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CValidity) As Boolean
            With objInfo
                If Me.StartDateTime.Equals(.StartDateTime) = False Then
                    Return False
                End If
                If Me.EndDateTime.Equals(.EndDateTime) = False Then
                    Return False
                End If
                If Me.Period.Equals(.Period) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
