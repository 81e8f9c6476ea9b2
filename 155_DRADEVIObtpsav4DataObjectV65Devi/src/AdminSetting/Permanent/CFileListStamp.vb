' Wraps one registered file stamp list for a page stamp setting and lets it be copied and compared
' as a value. The constructor creates a new list. Copy gives a new instance the list's own Copy,
' and Equals returns the list's Equals result.
Namespace AdminSetting.Permanent
''' <summary>
''' Scan App Page Stamp inft@CŔÇëŠ
''' </summary>
Public Class CFileListStamp
    ''' <summary>o^t@CX^vŕ</summary>
    Private myRegistFileStampList As Parameter.CRegistFileStampList

    ''' <summary>o^t@CX^vŕ</summary>
    Public Property RegistFileStampList() As Parameter.CRegistFileStampList
        Get
            Return myRegistFileStampList
        End Get
        Set(ByVal Value As Parameter.CRegistFileStampList)
            myRegistFileStampList = Value
        End Set
    End Property

    ''' <summary>
    ''' RFC XOá
    ''' </summary>
    Public Sub New()
        myRegistFileStampList = New Parameter.CRegistFileStampList
    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As CFileListStamp
        Dim obj As New CFileListStamp
        With obj
            ' This replaces the list that the new instance's constructor created, so only the
            ' copied list ends up in the result.
            .RegistFileStampList = Me.RegistFileStampList.Copy
        End With

        Return obj
    End Function

    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
        With objInfo
            ''RegistFileStampList
            If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
