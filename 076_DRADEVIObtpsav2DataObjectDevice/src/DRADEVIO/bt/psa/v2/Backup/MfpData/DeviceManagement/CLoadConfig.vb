' Describes, for one function of a device, whether it may be operated, whether to load and write
' it, where to load from and when it was last accessed, and gathers such settings in a collection.
' Copy and Equals work field by field over these six values, all value types, so a copy shares
' nothing with its source. A LastAccessDate still equal to the shared initial value marks a
' function as never accessed, and the collection reports no access only when every entry is in
' that state. ItemByFunction finds the setting for a given function.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Namespace Global.DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement

#Region "Config"

    Public Class CLoadConfig

        ''' <summary>
        ''' Defaults: basic info, operable, never accessed, load on, write off, load from the
        ''' device.
        ''' </summary>
        Private myFunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
        Private myCanOperate As Boolean = True
        Private myLastAccessDate As DateTime = INITIAL_ACCESSDATE
        Private myDoLoad As Boolean = True
        Private myDoWrite As Boolean = False
        Private myLoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice

        ''' <summary>
        ''' Sentinel for never accessed: the default DateTime, which is DateTime.MinValue; being
        ''' Shared, it is set before any instance field initializer reads it.
        ''' </summary>
        Private Shared INITIAL_ACCESSDATE As DateTime = New DateTime

#Region "Function"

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

        Public Property LastAccessDate() As DateTime
            Get
                Return myLastAccessDate
            End Get
            Set(ByVal Value As DateTime)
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

#End Region

#Region "コンストラクタ"

        Public Sub New()


        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Copies all six properties; since each is an enum, Boolean or DateTime, the new object is
        ''' fully independent of this one.
        ''' </summary>
        Public Function Copy() As CLoadConfig
            Dim objResult As CLoadConfig = New CLoadConfig
            With objResult
                .FunctionKind = Me.FunctionKind
                .CanOperate = Me.CanOperate
                .LastAccessDate = Me.LastAccessDate
                .DoLoad = Me.DoLoad
                .DoWrite = Me.DoWrite
                .LoadOption = Me.LoadOption
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Compares the same six properties and returns False at the first difference; objInfo must
        ''' not be Nothing, since the With block reads its members directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadConfig) As Boolean
            With objInfo
                If Not Me.FunctionKind.Equals(.FunctionKind) Then
                    Return False
                End If
                If Not Me.CanOperate.Equals(.CanOperate) Then
                    Return False
                End If
                If Not Me.LastAccessDate.Equals(.LastAccessDate) Then
                    Return False
                End If
                If Not Me.DoLoad.Equals(.DoLoad) Then
                    Return False
                End If
                If Not Me.DoWrite.Equals(.DoWrite) Then
                    Return False
                End If
                If Not Me.LoadOption.Equals(.LoadOption) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region


        ''' <summary>
        ''' Chains to the parameterless constructor so the field defaults apply, then sets only the
        ''' function kind.
        ''' </summary>
        Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
            Me.New()
            myFunctionKind = _FunctionKind
        End Sub

        Public Function IsNoAccess() As Boolean
            ' True while the date still equals the sentinel, which also holds when it was set back
            ' to DateTime.MinValue explicitly.
            If Me.LastAccessDate.Equals(INITIAL_ACCESSDATE) Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class

    Public Class CLoadConfigCollection
        Inherits CollectionBase

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "標準メソッド"

        Default Public Property Item(ByVal index As Integer) As CLoadConfig
            Get
                Dim obj As CLoadConfig = CType(List(index), CLoadConfig)
                Return obj
            End Get
            Set(ByVal value As CLoadConfig)
                List(index) = value
            End Set
        End Property

        'リストに項目を追加する
        Public Function Add(ByVal value As CLoadConfig) As Integer
            ' Adds the instance as given; no key is assigned and a second entry for the same
            ' FunctionKind is not rejected.
            Dim ret As Integer = List.Add(value)
            Return ret
        End Function

        'リストの項目を検索する
        Public Function IndexOf(ByVal value As CLoadConfig) As Integer
            ' CLoadConfig only overloads Equals for its own type, so IndexOf, Remove and Contains
            ' on the underlying list match by reference, not by content.
            Dim ret As Integer = List.IndexOf(value)
            Return ret
        End Function

        ' リストに項目を挿入する
        Public Sub Insert(ByVal index As Integer, ByVal value As CLoadConfig)
            List.Insert(index, value)
        End Sub

        ' リストの項目を削除する
        Public Sub Remove(ByVal value As CLoadConfig)
            List.Remove(value)
        End Sub

        ' リストの項目を、リストに含まれているか調べる
        Public Function Contains(ByVal value As CLoadConfig) As Boolean
            Dim ret As Boolean = List.Contains(value)
            Return ret
        End Function

        Public Function Copy() As CLoadConfigCollection
            Dim objCollection As CLoadConfigCollection = New CLoadConfigCollection()
            For i As Integer = 0 To Count - 1
                ' Each element goes through CLoadConfig.Copy, so the new collection holds
                ' independent objects in the same order.
                objCollection.Add(Item(i).Copy)
            Next

            Return objCollection
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            ' Position-by-position comparison with CLoadConfig.Equals, so order matters.
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

        ''' <summary>
        ''' Returns the stored instance, not a copy, of the first entry for the function, or
        ''' Nothing; later entries for the same function are never reached.
        ''' </summary>
        Public ReadOnly Property ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
            Get
                Dim rObj As CLoadConfig = Nothing
                For i As Integer = 0 To Count - 1
                    If Item(i).FunctionKind = func Then
                        rObj = Item(i)
                        Exit For
                    End If
                Next
                Return rObj
            End Get
        End Property

        ''' <summary>
        ''' True only when every entry has never been accessed; an empty collection also gives True
        ''' because the loop never runs.
        ''' </summary>
        Public Function IsNoAccess() As Boolean
            For i As Integer = 0 To Count - 1
                If Not Me.Item(i).IsNoAccess Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

#End Region
End Namespace
