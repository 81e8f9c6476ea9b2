' Holds a SavePassword flag and a password string, defaulting to False and empty, with field-wise
' Copy and Equals; CBackupDeviceManagementInfo keeps one as AdminInfo and copies and compares it
' through these two methods.
Imports DRADEVIO.bt.psa.v3.DataObjectOpSpPh10.Device

Namespace BackupOpSpPh10.MfpData.DeviceManagement
    ''' <summary>
    ''' アドミンログインパスワードコレクション
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAdminInfo
        ''' <summary>
        ''' パスワード保持フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Private mySavePassword As Boolean = False
        ''' <summary>
        ''' パスワード保持フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SavePassword() As Boolean
            Get
                Return mySavePassword
            End Get
            Set(ByVal value As Boolean)
                mySavePassword = value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <remarks></remarks>
        Private myPassword As String = ""
        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                ' Accepts Nothing, replacing the empty-string default.
                myPassword = value
            End Set
        End Property

    #Region "Copy"
        Public Function Copy() As CAdminInfo
            Dim ReturnData As New CAdminInfo

            With ReturnData
                .SavePassword = Me.SavePassword
                ' Strings cannot change after creation, so sharing the reference here is as good
                ' as a separate copy.
                .Password = Me.Password
            End With

            Return ReturnData
        End Function
    #End Region
    #Region "Equals"
        Public Overloads Function Equals(ByVal objInfo As CAdminInfo) As Boolean
            With objInfo
                If Not (Me.SavePassword.Equals(.SavePassword)) Then Return False
                ' String.Equals is ordinal and case-sensitive, so "Abc" and "abc" differ; a
                ' Password set to Nothing on this side throws NullReferenceException, and so does
                ' a Nothing objInfo.
                If Not (Me.Password.Equals(.Password)) Then Return False
            End With

            Return True
        End Function
    #End Region
    End Class
End Namespace
