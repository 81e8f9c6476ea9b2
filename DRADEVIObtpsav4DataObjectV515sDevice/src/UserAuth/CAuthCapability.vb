' Holds an authentication capability value, MaxEntry, as a string that starts at "0", plus a
' BkMaxEntry string that XmlIgnore keeps out of serialized XML, so it exists only in memory. Copy
' duplicates both values, while Equals compares MaxEntry alone.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth")> _
    Public Class CAuthCapability
        Private myMaxEntry As String

        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property

        Public Sub New()
            ' BkMaxEntry starts empty, and because it is never serialized, a deserialized object
            ' keeps this value until a caller sets it.
            myBkMaxEntry = ""
            myMaxEntry = "0"
        End Sub

        '''<exclude/>
        Public Function Copy() As CAuthCapability
            Dim retObj As New CAuthCapability
            With retObj
                .MaxEntry = Me.MaxEntry
                .BkMaxEntry = Me.BkMaxEntry
            End With
            Return retObj
        End Function

        '''<exclude/>
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, and objInfo and both MaxEntry
                ' values must not be Nothing.
                If Me.MaxEntry.Equals(.MaxEntry) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Private myBkMaxEntry As String
        <XmlIgnore()> _
        Public Property BkMaxEntry() As String
            Get
                Return myBkMaxEntry
            End Get
            Set(ByVal Value As String)
                myBkMaxEntry = Value
            End Set
        End Property

    End Class
End Namespace
