' Holds a registered file stamp list and copies or compares it by handing off to the list's own
' Copy and Equals methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CFileListStamp
#Region " Const "

#End Region

#Region " Public Member Variables "
        Private myRegistFileStampList As CRegistFileStampList
#End Region

#Region "Public Members Functions"

        Public Sub New()
            ' The list exists from construction, so Copy and Equals can call into it directly.
            ' Both expect it to stay set.
            Me.myRegistFileStampList = New CRegistFileStampList
        End Sub

        Public Function Copy() As CFileListStamp
            Dim objCopy As New CFileListStamp
            objCopy.RegistFileStampList = Me.RegistFileStampList.Copy
            Return objCopy
        End Function

        ''' <summary>
        ''' Passing Nothing as objInfo raises NullReferenceException when its list is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                If Not Me.RegistFileStampList.Equals(.RegistFileStampList) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Public Property "
        ''' <summary>
        ''' File List Stamp
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return Me.myRegistFileStampList
            End Get
            Set(ByVal value As CRegistFileStampList)
                Me.myRegistFileStampList = value
            End Set
        End Property
#End Region
    End Class
End Namespace
