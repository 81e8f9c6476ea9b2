' Holds two string settings for the inspect log, Enable and OverWrite, both starting empty. Copy
' duplicates them and Equals compares them in order. There is no Boolean view, so callers read and
' write the raw text.
Option Strict Off
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    Public Class CInspectLog

        Private myEnable As String = ""
        Private myOverWrite As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property

        Public Function Copy() As CInspectLog
            Dim objValue As CInspectLog = New CInspectLog()
            With objValue
                .Enable = Enable
                .OverWrite = OverWrite
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInspectLog) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, and objInfo must not be Nothing.
                If Not Enable.Equals(.Enable) Then Return False
                If Not OverWrite.Equals(.OverWrite) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
