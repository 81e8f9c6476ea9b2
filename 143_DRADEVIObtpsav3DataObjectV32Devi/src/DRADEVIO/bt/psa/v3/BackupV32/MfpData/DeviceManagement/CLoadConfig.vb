' Holds, for one device function, whether it may be operated, whether to read and write it, where
' its owner reference is taken from, and when it was last accessed. A new instance starts with
' loading on, writing off, the source set to the device, and the access date at an unset marker,
' so IsNoAccess reports True until a caller sets LastAccessDate. Copy and the Equals overload
' cover the same six properties, so a new property must be added to both, or copies will lose it
' or compare wrongly.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace Global.DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
    ''' <summary>
    ''' 機能ごとに、読み込み方法を定義したクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadConfig
        Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
        Public Property FunctionKind() As CEnumDefine.EFunction
            Get
                Return myFunctionKind
            End Get
            Set(ByVal Value As CEnumDefine.EFunction)
                myFunctionKind = Value
            End Set
        End Property

        Private myCanOperate As Boolean = True
        Public Property CanOperate() As Boolean
            Get
                Return myCanOperate
            End Get
            Set(ByVal Value As Boolean)
                myCanOperate = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing in this class assigns it, so it keeps the default Date value and serves as the
        ''' "not yet accessed" marker that IsNoAccess compares against.
        ''' </summary>
        Private Shared INITIAL_ACCESSDATE As Date
        Private myLastAccessDate As Date = INITIAL_ACCESSDATE
        Public Property LastAccessDate() As Date
            Get
                Return myLastAccessDate
            End Get
            Set(ByVal Value As Date)
                myLastAccessDate = Value
            End Set
        End Property

        Private myDoLoad As Boolean = True
        Public Property DoLoad() As Boolean
            Get
                Return myDoLoad
            End Get
            Set(ByVal Value As Boolean)
                myDoLoad = Value
            End Set
        End Property


        Private myDoWrite As Boolean = False
        Public Property DoWrite() As Boolean
            Get
                Return myDoWrite
            End Get
            Set(ByVal Value As Boolean)
                myDoWrite = Value
            End Set
        End Property

        Private myLoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice

        Public Property LoadOption() As CEnumDefine.ELoadOption
            Get
                Return myLoadOption
            End Get
            Set(ByVal Value As CEnumDefine.ELoadOption)
                myLoadOption = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CLoadConfig
            Dim target As New CLoadConfig
            With target
                .FunctionKind = Me.FunctionKind
                .CanOperate = Me.CanOperate
                .LastAccessDate = Me.LastAccessDate
                .DoLoad = Me.DoLoad
                .DoWrite = Me.DoWrite
                .LoadOption = Me.LoadOption
            End With

            Return target
        End Function

        ''' <summary>
        ''' Compares the properties one by one and returns False at the first difference. This
        ''' overload takes a CLoadConfig and does not override Equals(Object), so list lookups that
        ''' call Equals(Object), such as those in CLoadConfigCollection, still compare by reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadConfig) As Boolean
            With objInfo
                If (Me.FunctionKind.Equals(.FunctionKind) = False) Then
                    Return False
                End If
                If (Me.CanOperate.Equals(.CanOperate) = False) Then
                    Return False
                End If
                If (Me.LastAccessDate.Equals(.LastAccessDate) = False) Then
                    Return False
                End If
                If (Me.DoLoad.Equals(.DoLoad) = False) Then
                    Return False
                End If
                If (Me.DoWrite.Equals(.DoWrite) = False) Then
                    Return False
                End If
                If (Me.LoadOption.Equals(.LoadOption) = False) Then
                    Return False
                End If
                Return True
            End With
        End Function

        ''' <summary>
        ''' Chains to the parameterless constructor so that every other field keeps its default,
        ''' then sets only the function kind.
        ''' </summary>
        Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
            Me.New()
            myFunctionKind = _FunctionKind
        End Sub

        ''' <summary>
        ''' True only while LastAccessDate still equals the default marker; assigning that same
        ''' default value back makes the item read as never accessed again.
        ''' </summary>
        Public Function IsNoAccess() As Boolean
            If (Me.LastAccessDate.Equals(INITIAL_ACCESSDATE)) Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
