' Wraps a single registered file-stamp list, which starts as a new instance, and supplies copy and
' equality that delegate to that list's own Copy and Equals, so the list type alone defines what
' counts as equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CFileListStamp

        Private myRegistFileStampList As New CRegistFileStampList

        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return Me.myRegistFileStampList
            End Get
            Set(ByVal value As CRegistFileStampList)
                Me.myRegistFileStampList = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            Dim cls As New CFileListStamp
            With cls
                ' Assigns the list's Copy result instead of the original reference, so the copy
                ' does not hold this object's list instance.
                .RegistFileStampList = Me.RegistFileStampList.Copy()
            End With

            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' The result is exactly the list comparison; objInfo must not be Nothing.
                If (Not Me.RegistFileStampList.Equals(.RegistFileStampList)) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
