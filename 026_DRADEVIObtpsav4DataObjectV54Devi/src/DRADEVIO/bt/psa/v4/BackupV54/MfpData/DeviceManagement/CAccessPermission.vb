' Holds one function kind and a flag saying whether viewing and setting are allowed for it, with
' copying and field-by-field comparison. A new instance starts as BasicInfo with no permission
' unless the two-argument constructor sets both fields. Copy builds a fresh instance from both
' properties. The Equals overload is true only when both the kind and the flag match.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace Global.DRADEVIO.bt.psa.v4.BackupV54.MfpData.DeviceManagement
''' <summary>ユーザーページ・管理者パスワードページの閲覧・設定権限</summary>
''' <remarks></remarks>
Public Class CAccessPermission
    Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
    Private myHavePermission As Boolean = False

    Public Property FunctionKind() As CEnumDefine.EFunction
        Get
            Return myFunctionKind
        End Get
        Set(ByVal Value As CEnumDefine.EFunction)
            myFunctionKind = Value
        End Set
    End Property
    ''' <summary>閲覧・設定権限</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HavePermission() As Boolean
        Get
            Return myHavePermission
        End Get
        Set(ByVal Value As Boolean)
            myHavePermission = Value
        End Set
    End Property

    Public Function Copy() As CAccessPermission
        Dim _ret As New CAccessPermission
        With _ret
            .FunctionKind = Me.FunctionKind
            .HavePermission = Me.HavePermission
        End With
        Return _ret
    End Function

    ''' <summary>
    ''' This overloads Object.Equals rather than overriding it, so only calls whose argument is
    ''' typed as CAccessPermission reach this comparison, and GetHashCode is unchanged.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAccessPermission) As Boolean
        With objInfo
            If Me.FunctionKind.Equals(.FunctionKind) = False Then Return False
            If Me.HavePermission.Equals(.HavePermission) = False Then Return False
        End With
        Return True
    End Function

    Public Sub New()

    End Sub

    Public Sub New(ByVal _Function As CEnumDefine.EFunction, ByVal _permission As Boolean)
        myFunctionKind = _Function
        myHavePermission = _permission
    End Sub
End Class
End Namespace
