' Holds connection and output settings for sending scans to a server, all as strings. The
' constructor applies fixed defaults, Copy and CopyToObject each assign the same ten fields, and
' Equals compares all ten, stopping at the first difference. Three Boolean properties present the
' "Yes"/"No" fields ProxyUse, PassiveMode and Anonymous as checkboxes.
Option Explicit On 
Option Strict On

Namespace ABU.Data.Info.Parameter
    Public Class CScanToServer

#Region "==== Member ===="

        Public IP_Address As String
        Public EnCoding As String
        Public FileType As String
        Public Directory As String
        Public LoginName As String
        Public LoginPassWord As String
        Public PortNumber As String
        Public ProxyUse As String
        Public PassiveMode As String
        Public Anonymous As String


#End Region

#Region "==== Constructor ===="
        Public Sub New()
            Me.SetDefault()
        End Sub
#End Region

#Region "==== Default ===="
        Public Sub SetDefault()
            Me.IP_Address = ""
            Me.EnCoding = "MH"
            Me.FileType = "PDF"
            Me.Directory = ""
            Me.LoginName = ""
            Me.LoginPassWord = ""
            ' The port is stored as the text "21", so it is compared as a string rather than a
            ' number, and "021" would count as different.
            Me.PortNumber = "21"
            ' PassiveMode and ProxyUse default to "Yes" and Anonymous to "No", so on a new object
            ' the first two checkboxes read True and the last reads False.
            Me.PassiveMode = "Yes"
            Me.ProxyUse = "Yes"
            Me.Anonymous = "No"
        End Sub
#End Region

#Region "==== Function ===="
        Public Function Equals(ByVal oScanToServer As CScanToServer) As Boolean
            With oScanToServer
                ' A difference on any field lands in an empty branch, and control then reaches the
                ' Return False after the block. oScanToServer must not be Nothing. LoginPassWord
                ' is compared as ordinary text, like the other fields.
                If Me.IP_Address <> .IP_Address Then
                ElseIf Me.EnCoding <> .EnCoding Then
                ElseIf Me.FileType <> .FileType Then
                ElseIf Me.Directory <> .Directory Then
                ElseIf Me.LoginName <> .LoginName Then
                ElseIf Me.LoginPassWord <> .LoginPassWord Then
                ElseIf Me.PortNumber <> .PortNumber Then
                ElseIf Me.ProxyUse <> .ProxyUse Then
                ElseIf Me.PassiveMode <> .PassiveMode Then
                ElseIf Me.Anonymous <> .Anonymous Then
                Else
                    Return True
                End If
            End With
            Return False
        End Function
        Public Function Copy() As CScanToServer
            ' The copy is built here rather than through CopyToObject, so a new field must be
            ' added to both methods to keep them alike. Every SetDefault value in the new object
            ' is overwritten.
            Dim Result As New CScanToServer
            With Result
                .IP_Address = Me.IP_Address
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .Directory = Me.Directory
                .LoginName = Me.LoginName
                .LoginPassWord = Me.LoginPassWord
                .PortNumber = Me.PortNumber
                .ProxyUse = Me.ProxyUse
                .PassiveMode = Me.PassiveMode
                .Anonymous = Me.Anonymous
            End With
            Return Result
        End Function
        Public Function CopyToObject(ByRef oScanToServer As CScanToServer) As CScanToServer
            ' Overwrites the given object in place and returns the same reference.
            With oScanToServer
                .IP_Address = Me.IP_Address
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .Directory = Me.Directory
                .LoginName = Me.LoginName
                .LoginPassWord = Me.LoginPassWord
                .PortNumber = Me.PortNumber
                .ProxyUse = Me.ProxyUse
                .PassiveMode = Me.PassiveMode
                .Anonymous = Me.Anonymous
            End With
            Return oScanToServer
        End Function

#End Region

#Region "==== Property ===="
        Public Property ProxyUseEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' Only "Yes" reads True; "No", "" or any other value reads False, and the setter
                ' writes back only "Yes" or "No".
                Select Case ProxyUse
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        ProxyUse = "Yes"
                    Case False
                        ProxyUse = "No"
                End Select
            End Set
        End Property
        Public Property PassiveModeEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' This uses the same "Yes"-only mapping; because the default is "Yes", a new
                ' object reads True.
                Select Case PassiveMode
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        PassiveMode = "Yes"
                    Case False
                        PassiveMode = "No"
                End Select
            End Set
        End Property
        Public Property AnonymousEnabled() As Boolean
            Get
                Dim Result As Boolean
                ' This uses the same mapping; because the default is "No", a new object reads
                ' False.
                Select Case Anonymous
                    Case "Yes"
                        Result = True
                    Case "No"
                        Result = False
                    Case Else
                        Result = False
                End Select
                Return Result
            End Get
            Set(ByVal Value As Boolean)
                Select Case Value
                    Case True
                        Anonymous = "Yes"
                    Case False
                        Anonymous = "No"
                End Select
            End Set
        End Property

#End Region

    End Class
End Namespace
