' Describes, for each device function, how loading and writing should run. CLoadConfig holds the
' function kind, whether the function can be used, the last access time and the load and write
' choices. CLoadConfigCollection groups one device's entries and finds them by function. An access
' time still equal to the shared INITIAL_ACCESSDATE marks a function as never accessed, and the
' collection's IsNoAccess reports whether that holds for every entry.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CEnumDefine

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
	Public Class CLoadConfig
		Private myFunctionKind As EFunction = EFunction.BasicInfo	'機能区分
		Private myCanOperate As Boolean = True	'このデバイスに対して機能が使用できるかどうか。(使用可能=true)
		''' <summary>
		''' INITIAL_ACCESSDATE is never assigned, so it holds the default DateTime value. A new
		''' instance therefore starts out counted as never accessed.
		''' </summary>
		Private myLastAccessDate As DateTime = INITIAL_ACCESSDATE	'最終アクセス日時
		Private myDoLoad As Boolean = True	'ロードするか否か.DoLoad==trueなら、ロード
		Private myDoWrite As Boolean = False	'ライトするか否か.DoWrite==trueなら、ライト対象とする。
		''' <summary>
		''' New entries load from the device unless LoadOption is set to FromFile.
		''' </summary>
		Private myLoadOption As ELoadOption = ELoadOption.FromDevice

		'アクセス権限が有るのかどうか
		Private Shared INITIAL_ACCESSDATE As DateTime

		Public Property FunctionKind() As EFunction
			Get
                Return myFunctionKind
			End Get
			Set(ByVal Value As EFunction)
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

		Public Property LoadOption() As ELoadOption
			Get
                Return myLoadOption
			End Get
			Set(ByVal Value As ELoadOption)
				myLoadOption = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		''' <summary>
		''' Copies all six values. A field added to the class needs a line here and in Equals, or it
		''' is lost on Copy and ignored on compare.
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
		''' objInfo must not be Nothing, because the With block reads its members before any check.
		''' </summary>
		Overloads Function Equals(ByVal objInfo As CLoadConfig) As Boolean
			With objInfo
				If Not FunctionKind.Equals(.FunctionKind) Then Return False
				If Not CanOperate.Equals(.CanOperate) Then Return False
				If Not LastAccessDate.Equals(.LastAccessDate) Then Return False
				If Not DoLoad.Equals(.DoLoad) Then Return False
				If Not DoWrite.Equals(.DoWrite) Then Return False
				If Not LoadOption.Equals(.LoadOption) Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' Only the function kind is set. The other fields keep their defaults, so the entry can
		''' operate, loads, does not write and has no access time yet.
		''' </summary>
		Public Sub New(ByVal _FunctionKind As EFunction)
			myFunctionKind = _FunctionKind
		End Sub

		''' <summary>
		''' Returns True until LastAccessDate is set to any value other than the default DateTime
		''' held in the shared field.
		''' </summary>
		Public Function IsNoAccess() As Boolean
			If LastAccessDate.Equals(INITIAL_ACCESSDATE) Then
				Return True
			Else
				Return False
			End If
		End Function

	End Class

	Public Class CLoadConfigCollection
		Inherits System.Collections.CollectionBase

		Default Public Property Item(ByVal index As Integer) As CLoadConfig
			Get
				Return CType(List(index), CLoadConfig)
			End Get
			Set(ByVal Value As CLoadConfig)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CLoadConfig) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CLoadConfig) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CLoadConfig)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CLoadConfig)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CLoadConfig) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CLoadConfigCollection
			Dim objInfo As New CLoadConfigCollection
			For ii As Integer = 0 To Count - 1
				' Add here leaves the items unchanged; no key is assigned, unlike in the
				' device-record collection.
				objInfo.Add(Me(ii).Copy)
			Next
			Return objInfo
		End Function

		''' <summary>
		''' Compares element by element and is order-sensitive. A Nothing argument gives False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Count Then
				Return False
			End If
			For ii As Integer = 0 To Count - 1
				If Not objInfo(ii).Equals(Me(ii)) Then
					Return False
				End If
			Next

			Return True
		End Function

		''' <summary>
		''' Returns the stored entry itself, not a copy, so changes to it change the collection. It
		''' gives the first match, or Nothing when no entry has that function.
		''' </summary>
		Public ReadOnly Property ItemByFunction(ByVal func As EFunction) As CLoadConfig
			Get
				Dim ret As CLoadConfig = Nothing
				For ii As Integer = 0 To Count - 1
					If Me(ii).FunctionKind = func Then
						ret = Me(ii)
						Exit For
					End If
				Next
				Return ret
			End Get
		End Property

		''' <summary>
		''' Returns True only when no entry has been accessed. An empty collection also returns
		''' True, because the loop never runs.
		''' </summary>
		Public Function IsNoAccess() As Boolean
			For ii As Integer = 0 To Count - 1
				If Not Me(ii).IsNoAccess Then
					Return False
				End If
			Next
			Return True
		End Function

	End Class

End Namespace
