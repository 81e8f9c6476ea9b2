' Holds the settings for one device-management function: which function it is, whether it may be
' operated, whether to load or write it, where to load from, and when it was last accessed. Copy
' and Equals work field by field over the six properties. IsNoAccess tells whether LastAccessDate
' still holds the shared initial value.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
Public Class CLoadConfig

  ''' <summary>
  ''' Defaults give a new instance BasicInfo, operable, load on, write off and load from device; the
  ''' EFunction constructor overrides only the function kind.
  ''' </summary>
  Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
  Private myCanOperate As Boolean = True
  ''' <summary>
  ''' Starts equal to INITIAL_ACCESSDATE, the value IsNoAccess tests for.
  ''' </summary>
  Private myLastAccessDate As System.DateTime = INITIAL_ACCESSDATE
  Private myDoLoad As Boolean = True
  Private myDoWrite As Boolean = False
  Private myLoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice
  ''' <summary>
  ''' Nothing in this class assigns this shared field, so it keeps Date's default value,
  ''' Date.MinValue, for every instance.
  ''' </summary>
  Private Shared INITIAL_ACCESSDATE As System.DateTime

  Public Property FunctionKind() As CEnumDefine.EFunction
    Get
      Return myFunctionKind
    End Get
    Set(ByVal Value As CEnumDefine.EFunction)
      myFunctionKind = Value
    End Set
  End Property
  Public Property CanOperate() As Boolean
    Get
      Return myCanOperate
    End Get
    Set(ByVal Value As Boolean)
      myCanOperate = Value
    End Set
  End Property
  Public Property LastAccessDate() As Date
    Get
      Return myLastAccessDate
    End Get
    Set(ByVal Value As Date)
      myLastAccessDate = Value
    End Set
  End Property
  Public Property DoLoad() As Boolean
    Get
      Return myDoLoad
    End Get
    Set(ByVal Value As Boolean)
      myDoLoad = Value
    End Set
  End Property
  Public Property DoWrite() As Boolean
    Get
      Return myDoWrite
    End Get
    Set(ByVal Value As Boolean)
      myDoWrite = Value
    End Set
  End Property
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

#Region "Frame"
  ''' <summary>
  ''' All six values are value types, so the new instance shares nothing with the source.
  ''' </summary>
  Public Function Copy() As CLoadConfig
    Dim objInfo As New CLoadConfig
    With objInfo
      .FunctionKind = FunctionKind
      .CanOperate = CanOperate
      .LastAccessDate = LastAccessDate
      .DoLoad = DoLoad
      .DoWrite = DoWrite
      .LoadOption = LoadOption
    End With
    Return objInfo
  End Function
  ''' <summary>
  ''' Compares the six properties in declaration order and stops at the first difference. The
  ''' argument must not be Nothing, since its members are read without a check. Being an overload
  ''' rather than an override, it is not used by Object-based lookups such as the collection's
  ''' Contains.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CLoadConfig) As Boolean
    With objInfo
      If Not FunctionKind.Equals(.FunctionKind) Then
        Return False
      End If
      If Not CanOperate.Equals(.CanOperate) Then
        Return False
      End If
      If Not LastAccessDate.Equals(.LastAccessDate) Then
        Return False
      End If
      If Not DoLoad.Equals(.DoLoad) Then
        Return False
      End If
      If Not DoWrite.Equals(.DoWrite) Then
        Return False
      End If
      If Not LoadOption.Equals(.LoadOption) Then
        Return False
      End If
    End With
    Return True
  End Function
#End Region
  ''' <summary>
  ''' Me.New() runs the field initializers first, so only the function kind differs from a default
  ''' instance.
  ''' </summary>
  Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
    Me.New()
    myFunctionKind = _FunctionKind
  End Sub

  ''' <summary>
  ''' True only while LastAccessDate equals Date.MinValue, the value it starts with; setting it to
  ''' any other date makes this False.
  ''' </summary>
  Public Function IsNoAccess() As Boolean
    If LastAccessDate.Equals(INITIAL_ACCESSDATE) Then
      Return True
    End If
    Return False
  End Function
End Class
End Namespace
