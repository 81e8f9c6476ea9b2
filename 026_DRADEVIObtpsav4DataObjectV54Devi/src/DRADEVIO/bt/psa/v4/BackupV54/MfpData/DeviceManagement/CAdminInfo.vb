' Carries an administrator flag and password string, with a field-wise Copy and an Equals overload
' that is true only when both the flag and the password match. A new instance starts with the flag
' off and the password as an empty string.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace Global.DRADEVIO.bt.psa.v4.BackupV54.MfpData.DeviceManagement
''' <summary>管理者権限・パスワード関連の情報</summary>
''' <remarks></remarks>
Public Class CAdminInfo
    Private mySavePassword As Boolean = False
    Private myPassword As String = ""

    ''' <summary>管理者パスワードが更新されている場合、TRUE</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SavePassword() As Boolean
        Get
            Return mySavePassword
        End Get
        Set(ByVal Value As Boolean)
            mySavePassword = Value
        End Set
    End Property
    ''' <summary>管理者パスワード（未使用）</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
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

    Public Function Copy() As CAdminInfo
        Dim _ret As New CAdminInfo
        With _ret
            ' Strings are immutable, so sharing the same password string between the original and
            ' the copy cannot let one change the other.
            .SavePassword = Me.SavePassword
            .Password = Me.Password
        End With
        Return _ret
    End Function

    Public Overloads Function Equals(ByVal objInfo As CAdminInfo) As Boolean
        With objInfo
            If Me.SavePassword.Equals(.SavePassword) = False Then Return False
            ' String.Equals is an ordinal, case-sensitive comparison, so passwords differing only
            ' in letter case are not equal.
            If Me.Password.Equals(.Password) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
