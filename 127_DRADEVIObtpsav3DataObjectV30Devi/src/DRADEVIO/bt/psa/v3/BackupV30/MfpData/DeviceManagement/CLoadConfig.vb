' Holds the load and write settings for one device-management function, identified by
' FunctionKind. A new instance can operate, loads from the device, does not write, and has never
' been accessed. IsNoAccess detects that last state by comparing LastAccessDate with a shared
' sentinel. Copy and Equals cover the same six properties, so a copy compares equal to its source.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
    Public Class CLoadConfig

        ''' <summary>
        ''' BasicInfo is only the default for instances built without a kind. The collection's
        ''' ItemByFunction looks configs up by this value.
        ''' </summary>
        Private myFunctionKind As CEnumDefine.EFunction = _
                                     CEnumDefine.EFunction.BasicInfo

        Private myCanOperate As Boolean = True

        ''' <summary>
        ''' This field is never assigned, so it holds the default Date value. It serves as the
        ''' not-yet-accessed marker that new instances start with.
        ''' </summary>
        Private Shared INITIAL_ACCESSDATE As Date


        Private myLastAccessDate As Date = CLoadConfig.INITIAL_ACCESSDATE

        Public Property FunctionKind() _
                            As CEnumDefine.EFunction
            Get
                Return Me.myFunctionKind
            End Get
            Set(ByVal value As CEnumDefine.EFunction)
                Me.myFunctionKind = value
            End Set
        End Property

        ''' <summary>
        ''' この機能が利用可能かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' True 可能、　False まったく使用できない
        ''' </remarks>
        Public Property CanOperate() As Boolean
            Get
                Return Me.myCanOperate
            End Get
            Set(ByVal value As Boolean)
                Me.myCanOperate = value
            End Set
        End Property

        Public Property LastAccessDate() As Date
            Get
                Return Me.myLastAccessDate
            End Get
            Set(ByVal value As Date)
                Me.myLastAccessDate = value
            End Set
        End Property

        Private myDoLoad As Boolean = True
        Private myDoWrite As Boolean = False

        Private myLoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice

        ''' <summary>
        ''' 読み込みを実施するかどうか
        ''' </summary>
        Public Property DoLoad() As Boolean
            Get
                Return Me.myDoLoad
            End Get
            Set(ByVal value As Boolean)
                Me.myDoLoad = value
            End Set
        End Property
        ''' <summary>
        ''' 書き込みを実施するかどうか
        ''' </summary>
        Public Property DoWrite() As Boolean
            Get
                Return Me.myDoWrite
            End Get
            Set(ByVal value As Boolean)
                Me.myDoWrite = value
            End Set
        End Property
        ''' <summary>
        ''' 読み込み方法
        ''' </summary>
        Public Property LoadOption() As CEnumDefine.ELoadOption
            Get
                Return Me.myLoadOption
            End Get
            Set(ByVal value As CEnumDefine.ELoadOption)
                Me.myLoadOption = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CLoadConfig
            ' Built through the parameterless constructor, then every property is overwritten, so
            ' none of the defaults survive into the copy.
            Dim tmp As New CLoadConfig
            With tmp
                .FunctionKind = Me.FunctionKind
                .CanOperate = Me.CanOperate
                .LastAccessDate = Me.LastAccessDate
                .DoLoad = Me.DoLoad
                .DoWrite = Me.DoWrite
                .LoadOption = Me.LoadOption
            End With
            Return tmp
        End Function
        Public Overloads Function Equals(ByVal objInfo As CLoadConfig) As Boolean
            ' objInfo must not be Nothing, because its properties are read without a check.
            ' Properties are compared one by one, and the first difference returns False.
            Dim tmp As CLoadConfig = objInfo
            If Me.FunctionKind.Equals(tmp.FunctionKind) = False Then
                Return False
            End If
            If Me.CanOperate.Equals(tmp.CanOperate) = False Then
                Return False
            End If
            If Me.LastAccessDate.Equals(tmp.LastAccessDate) = False Then
                Return False
            End If
            If Me.DoLoad.Equals(tmp.DoLoad) = False Then
                Return False
            End If
            If Me.DoWrite.Equals(tmp.DoWrite) = False Then
                Return False
            End If
            If Me.LoadOption.Equals(tmp.LoadOption) = False Then
                Return False
            End If
            Return True
        End Function


        Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
            ' Runs the parameterless constructor first, so only FunctionKind differs from a
            ' default instance.
            Me.New()
            Me.myFunctionKind = _FunctionKind
        End Sub

        ''' <summary>
        ''' 担当機能をまだアクセスしていない場合true
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsNoAccess() As Boolean
            ' Setting LastAccessDate back to the default Date value makes the function count as
            ' not accessed again.
            If Me.LastAccessDate.Equals(CLoadConfig.INITIAL_ACCESSDATE) Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
