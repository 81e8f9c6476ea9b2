' Pairs a CStorage object with a CHardDiskList as one XML-serializable unit in the
' DataObjectV67.Device.AdminInfo namespace. The constructor creates both members, so neither
' starts as Nothing. Copy and Equals each hand work to the member types' own Copy and Equals,
' storage first and then the hard disk list.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Namespace AdminInfo
	''' <summary>
	''' クラス　: CStorageInf
	''' </summary>
	''' <remarks>
	''' 内部に　CHardDiskList を保持しています。（CAC用）
	''' </remarks>
	<XmlType(Namespace:="DataObjectV67.Device.AdminInfo")> _
	Public Class CStorageInf
		Private myStorage As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CStorage
		Private myHardDiskList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CHardDiskList
		''' <summary>
		''' メンバ変数　: Storage 
		''' </summary>
		''' <remarks></remarks>
		Public Property Storage() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CStorage
			Get
				Return (Me.myStorage)
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CStorage)
				Me.myStorage = Value
			End Set
		End Property
		''' <summary>
		''' メンバ変数　: HardDiskList 
		''' </summary>
		''' <remarks></remarks>
		Public Property HardDiskList() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CHardDiskList
			Get
				Return (Me.myHardDiskList)
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CHardDiskList)
				Me.myHardDiskList = Value
			End Set
		End Property
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Me.myStorage = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CStorage
			Me.myHardDiskList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Storage.CHardDiskList
		End Sub
		''' <summary>
		''' メソッド　: Copy
		''' </summary>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CStorageInf
			' Both members are replaced right after construction, so the empty instances that New
			' created are dropped.
			Dim theCopy As New CStorageInf()
			With theCopy
				.Storage = Me.Storage.Copy
				' HardDiskList written without Me still reads this instance's property, because
				' the With block binds only the names that begin with a dot.
				.HardDiskList = HardDiskList.Copy

			End With
			Return (theCopy)

		End Function
		''' <summary>
		''' メソッド　: Equals
		''' </summary>
		''' <param name="objInfo">比較対象インスタンス</param>
		''' <returns>比較結果</returns>
		''' <remarks>
		''' 　すべてのメンバ項目について、自分が保持する内容と比較します。
		''' </remarks> 
		Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

			' objInfo must not be Nothing, and this side's Storage and HardDiskList must be set,
			' as both are dereferenced directly. Storage is compared first, and a mismatch there
			' returns False before the list is looked at.
			With objInfo
				'Storage
                If Not Me.Storage.Equals(.Storage) Then Return (False)
                If Not HardDiskList.Equals(.HardDiskList) Then Return (False)
            End With
			Return (True)

		End Function
	End Class
End Namespace
