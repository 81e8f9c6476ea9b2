' Pairs a function kind with a permission flag, defaulting to BasicInfo and False unless the
' two-argument constructor sets both. Copy and Equals work field by field, and
' CAccessPermissionCollection builds its deep copy, its ordered comparison and its lookup by
' function kind on them.
Imports DRADEVIO.bt.psa.v3.DataObjectOpSpPh10.Device

Namespace BackupOpSpPh10.MfpData.DeviceManagement
    Public Class CAccessPermission

    #Region "メンバー変数"
    #End Region

    #Region "プロパティ"
    #Region "機能区分名(FunctionKind)"
        ''' <summary>
        ''' The parameterless constructor leaves this default, so an item made that way and never
        ''' given a kind is found as BasicInfo by ItemByFunction.
        ''' </summary>
        Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
        Public Property FunctionKind() As CEnumDefine.EFunction
            Get
                Return myFunctionKind
            End Get
            Set(ByVal value As CEnumDefine.EFunction)
                myFunctionKind = value
            End Set
        End Property
    #End Region
    #Region "権利(HavePermission)"
        Private myHavePermission As Boolean = False
        Public Property HavePermission() As Boolean
            Get
                Return myHavePermission
            End Get
            Set(ByVal value As Boolean)
                myHavePermission = value
            End Set
        End Property
    #End Region
    #End Region

    #Region "コンストラクタ"
        ''' <summary>
        ''' 初期値設定コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub
    #End Region

    #Region "Copy"
        Public Function Copy() As CAccessPermission
            Dim ReturnData As New CAccessPermission
            With ReturnData
                ' Both fields are value types, so these two assignments already make the copy
                ' fully independent of the original.
                .FunctionKind = Me.FunctionKind
                .HavePermission = Me.HavePermission
            End With
            Return ReturnData
        End Function
    #End Region
    #Region "Equals"
        ''' <summary>
        ''' Only this typed overload compares content; Object.Equals is not overridden, so list
        ''' searches such as IndexOf still match by reference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAccessPermission) As Boolean
            With objInfo
                If Not(Me.FunctionKind.Equals(.FunctionKind)) Then Return False
                If Not(Me.HavePermission.Equals(.HavePermission)) Then Return False
            End With
            Return True
        End Function
    #End Region
    #Region "機能区分(FunctionKind)と権利(HavePermission)のセット"

        ''' <summary>
        ''' 機能区分(FunctionKind)と権利(HavePermission)のセット
        ''' </summary>
        ''' <param name="_Function"></param>
        ''' <param name="_permission"></param>
        ''' <remarks></remarks>
        Sub New(ByVal _Function As CEnumDefine.EFunction, ByVal _permission As Boolean)
            myFunctionKind = _Function
            myHavePermission = _permission
        End Sub
    #End Region

    #Region "プライベートメソッド"

    #End Region

    End Class
End Namespace
