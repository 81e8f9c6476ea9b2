Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Permanent - Click File menu - Register page.
''' </summary>
Public Class CFileListStamp

#Region "Members"
    ''' <summary>
    ''' Created up front so Copy and Equals can call into the list on a new instance; setting
    ''' Nothing breaks both.
    ''' </summary>
    Private myRegistFileStampList As New CRegistFileStampList
#End Region

#Region "Properties"
    ''' <summary>
    ''' File Stamp list.
    ''' </summary>
    Public Property RegistFileStampList() As CRegistFileStampList
        Get
            Return myRegistFileStampList
        End Get
        Set(ByVal Value As CRegistFileStampList)
            myRegistFileStampList = Value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Copy this instance of [CFileListStamp].
    ''' </summary>
    ''' <returns>CFileListStamp</returns>
    Public Function Copy() As CFileListStamp
        Dim objCopy As New CFileListStamp
        With objCopy
            ' The list goes through its own Copy instead of being shared by reference.
            .RegistFileStampList = RegistFileStampList.Copy()

            Return objCopy
        End With
    End Function

    ''' <summary>
    ''' Compare the current [CFileListStamp] with another [CFileListStamp].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
        With objInfo
            ' Reads the field directly; the property adds no logic, so the result is the same.
            ' objInfo must not be Nothing.
            If Not myRegistFileStampList.Equals(.RegistFileStampList) Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
