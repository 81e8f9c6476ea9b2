' Holds scan-to-HDD settings as four strings. The constructor applies fixed defaults, Copy builds
' a default object and overwrites it through CopyToObject, and Equals compares every field except
' UserBoxName.
Option Explicit On 
Option Strict On

Namespace ABU.Data.Info.Parameter

    Public Class CScanToHDD

#Region "==== Member ===="

        Public EnCoding As String
        Public FileType As String
        Public UserBoxID As String
        Public UserBoxName As String

#End Region

#Region "==== Constructor ===="
        Public Sub New()
            SetDefault()
        End Sub

#End Region

#Region "==== Default ===="
        Public Sub SetDefault()
            Me.EnCoding = "MH"
            Me.FileType = "PDF"
            Me.UserBoxID = "1"
            Me.UserBoxName = "Public"
        End Sub

#End Region

#Region "==== Function ===="
        Public Function Equals(ByVal oScanToHDD As CScanToHDD) As Boolean
            With oScanToHDD
                ' A matching field falls through an empty branch to the next test. The first
                ' difference ends up at Return False below, and only a full match reaches Return
                ' True.
                If Me.EnCoding <> .EnCoding Then
                ElseIf Me.FileType <> .FileType Then
                ElseIf Me.UserBoxID <> .UserBoxID Then
                Else
                    Return True
                End If
            End With
            Return False
        End Function

        Public Function Copy() As CScanToHDD
            Dim Result As CScanToHDD
            Result = New CScanToHDD
            CopyToObject(Result)
            Return Result
        End Function
        Public Function CopyToObject(ByRef oScanToHDD As CScanToHDD) As CScanToHDD
            With oScanToHDD
                .EnCoding = Me.EnCoding
                .FileType = Me.FileType
                .UserBoxID = Me.UserBoxID
                ' UserBoxName is copied even though Equals ignores it.
                .UserBoxName = Me.UserBoxName
            End With
            Return oScanToHDD
        End Function
#End Region

    End Class
End Namespace
