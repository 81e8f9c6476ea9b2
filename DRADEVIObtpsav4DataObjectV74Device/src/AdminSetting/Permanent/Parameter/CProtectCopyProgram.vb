' Holds two strings, KeyNo and Lock, both starting empty. Copy duplicates both into a new
' instance, and Equals returns True only when both match ordinally.
Namespace AdminSetting.Permanent.Parameter

    Public Class CProtectCopyProgram

#Region " Members "

        Private myKeyNo As String
        Private myLock As String

#End Region

#Region " Constructor "

        Public Sub New()
            ' Empty defaults let Equals run on a new instance without raising
            ' NullReferenceException.
            myKeyNo = ""
            myLock = ""
        End Sub

#End Region

#Region " Properties "

        Public Property KeyNo() As String
            Get
                Return Me.myKeyNo
            End Get
            Set(ByVal Value As String)
                Me.myKeyNo = Value
            End Set
        End Property

        Public Property Lock() As String
            Get
                Return Me.myLock
            End Get
            Set(ByVal Value As String)
                Me.myLock = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CProtectCopyProgram
            Dim objCopy As New CProtectCopyProgram

            With objCopy
                ' Assigning the strings is enough, because setting a property later on either
                ' instance replaces that instance's string without affecting the other.
                .KeyNo = Me.KeyNo
                .Lock = Me.Lock
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Both strings must match exactly, case included, with KeyNo checked first. A Nothing
        ''' argument raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgram) As Boolean

            With objInfo
                If Not KeyNo.Equals(.KeyNo) Then Return False
                If Not Lock.Equals(.Lock) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

End Namespace
