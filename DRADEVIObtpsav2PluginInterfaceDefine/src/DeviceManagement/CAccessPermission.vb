' Access permissions pair a function with a yes/no flag. The collection gives deep copies and
' lookup by function. CDeviceManagementInfo.GetFunctionStatus reads them only while AccessLimitOn
' is set, and treats a function with no entry as not permitted.
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>
    ''' Whether the account used on an access-limited device may use a function.
    ''' </summary>
    Public Class CAccessPermission

        Public Property FunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
        Public Property HavePermission As Boolean = False

        ''' <summary>
        ''' An entry made this way denies BasicInfo until its properties are set.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal _Function As CEnumDefine.EFunction, ByVal _permission As Boolean)
            FunctionKind = _Function
            HavePermission = _permission
        End Sub

        Public Function Copy() As CAccessPermission
            ' A memberwise clone is a full copy here, since both properties are value types.
            Return CType(Me.MemberwiseClone(), CAccessPermission)
        End Function

    End Class

    Public Class CAccessPermissionCollection
        Inherits CTypedCollection(Of CAccessPermission)

        Public Function Copy() As CAccessPermissionCollection
            Dim result As New CAccessPermissionCollection
            ' Each entry is cloned so that edits to the copy do not reach this list.
            For Each permission As CAccessPermission In List
                result.Add(permission.Copy)
            Next
            Return result
        End Function

        ''' <summary>
        ''' The first entry for the function, or Nothing when the list has none.
        ''' </summary>
        Public ReadOnly Property ItemByFunction(ByVal _Function As CEnumDefine.EFunction) As CAccessPermission
            Get
                For Each permission As CAccessPermission In List
                    ' With duplicate entries for one function, the first one found decides.
                    If permission.FunctionKind = _Function Then Return permission
                Next
                Return Nothing
            End Get
        End Property

    End Class

End Namespace
