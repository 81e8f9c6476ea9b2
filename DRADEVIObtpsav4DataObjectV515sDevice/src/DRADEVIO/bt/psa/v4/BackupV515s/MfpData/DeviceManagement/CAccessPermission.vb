' Pairs one function kind from CEnumDefine.EFunction with a flag saying whether access to it is
' granted, as an XML-serializable entry held in CAccessPermissionCollection.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
Public Class CAccessPermission

    ''' <summary>
    ''' With these defaults, a new entry is BasicInfo with no permission.
    ''' </summary>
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

    Public Property HavePermission() As Boolean
        Get
            Return myHavePermission
        End Get
        Set(ByVal Value As Boolean)
            myHavePermission = Value
        End Set
    End Property

    ''' <summary>
    ''' Field-by-field copy; both fields are value types, so the copy is independent.
    ''' </summary>
    Public Function Copy() As CAccessPermission
        Dim _Copy As New CAccessPermission
        With _Copy
            .FunctionKind = Me.FunctionKind
            .HavePermission = Me.HavePermission
        End With
        Return _Copy
    End Function

    ''' <summary>
    ''' Overloads rather than overrides Object.Equals, so list lookups that go through object
    ''' equality still compare references. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function [Equals](ByVal objInfo As CAccessPermission) As Boolean

        With objInfo

            If Not Me.FunctionKind.Equals(.FunctionKind) Then
                Return False
            End If

            If Not Me.HavePermission.Equals(.HavePermission) Then
                Return False
            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor, since another constructor is
    ''' declared.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal _Function As CEnumDefine.EFunction, _
                    ByVal _permission As Boolean)

        myFunctionKind = _Function
        myHavePermission = _permission

    End Sub

End Class
End Namespace
