' Wraps the list of registered file stamps so it can be copied and compared as part of the
' permanent admin settings. Both operations are handed to the list.
Namespace AdminSetting.Permanent

    Public Class CFileListStamp
        ''' <summary>
        ''' Starts as a new list, so Copy and Equals can call into it unless a setter stores
        ''' Nothing.
        ''' </summary>
        Private myRegistFileStampList As New Parameter.CRegistFileStampList

        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Get
                Return Me.myRegistFileStampList
            End Get
            Set(ByVal Value As Parameter.CRegistFileStampList)
                Me.myRegistFileStampList = Value
            End Set
        End Property

        Public Function Copy() As CFileListStamp
            Dim objWkCFileListStamp As New CFileListStamp
            objWkCFileListStamp.RegistFileStampList = Me.RegistFileStampList.Copy
            Return objWkCFileListStamp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            With objInfo
                ' objInfo must not be Nothing, because its list is read through the With block.
                If Not Me.RegistFileStampList.Equals(.RegistFileStampList) Then Return False
                Return True
            End With

        End Function
    End Class
End Namespace
