' Holds the initial mode choices for copy, scan and fax as three strings, all starting empty. The
' copy choice is read and written through CopyInfo, while Copy is the method that duplicates the
' object. Equals compares the three strings in turn with ordinal equality and returns False at the
' first difference.
Option Strict Off
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    Public Class CInitialMode

        Private myCopy As String = ""
        Private myScan As String = ""
        Private myFax As String = ""

        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property

        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property

        Public Function Copy() As CInitialMode
            Dim objValue As CInitialMode = New CInitialMode()
            With objValue
                ' CopyInfo here is the property for myCopy, not a call to the Copy method.
                .CopyInfo = CopyInfo
                .Scan = Scan
                .Fax = Fax
            End With
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CInitialMode) As Boolean
            With objInfo
                ' objInfo and all three fields must be non-Nothing; the fields start as "", so a
                ' fresh object meets this.
                If Not CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Scan.Equals(.Scan) Then Return False
                If Not Fax.Equals(.Fax) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
