' Holds administrator settings for a device entry, namely a password string and a flag for whether
' it is kept, both copied and compared as plain values.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
''' <summary>
''' 管理者情報クラス
''' </summary>
Public Class CAdminInfo

    'パスワード情報を保持するメンバー変数
    Private mySavePassword As Boolean = False
    Private myPassword As String = ""

    Public Property SavePassword() As Boolean
        Get
            Return mySavePassword
        End Get
        Set(ByVal Value As Boolean)
            mySavePassword = Value
        End Set
    End Property

    ''' <summary>
    ''' パスワード
    ''' </summary>
    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Strings are immutable, so sharing the Password reference still gives an independent copy.
    ''' </summary>
    Public Function Copy() As CAdminInfo
        Dim _Ret As New CAdminInfo
        With _Ret
            .SavePassword = Me.SavePassword
            .Password = Me.Password
        End With
        Return _Ret
    End Function

    ''' <summary>
    ''' Equal only when the flag and Password match exactly, case included; objInfo and this side's
    ''' Password must not be Nothing.
    ''' </summary>
    Public Overloads Function [Equals](ByVal objInfo As CAdminInfo) As Boolean

        With objInfo

            If Not Me.SavePassword.Equals(.SavePassword) Then
                Return False
            End If

            If Not Me.Password.Equals(.Password) Then
                Return False
            End If

        End With

        Return True

    End Function

End Class
End Namespace
