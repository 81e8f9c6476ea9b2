' Wraps the list of registered file stamps as a single settings object that can be copied and
' compared. Both operations pass straight through to the list's own Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CFileListStamp
#Region "#Private Field Area"
        ''' <summary>
        ''' Created together with the object so Copy and Equals have a list to call into; setting
        ''' the property to Nothing makes both of them throw.
        ''' </summary>
        Private myRegistFileStampList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList

#End Region

#Region "#Property Area"

        Public Property RegistFileStampList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        Public Function Copy() As CFileListStamp
            Dim objTarget As New CFileListStamp()
            With objTarget
                .RegistFileStampList = Me.RegistFileStampList.Copy()
            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The result is exactly the outcome of the list comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            With objInfo
                If Not (Me.RegistFileStampList.Equals(.RegistFileStampList)) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
