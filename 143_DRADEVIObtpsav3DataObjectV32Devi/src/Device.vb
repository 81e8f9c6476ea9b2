' Defines XML-serializable containers for a device's address-book data and its authentication
' data, plus a typed list of constraint entries. CAddress and CAuthentication each create every
' part up front and implement Copy and Equals by calling the same method on each part in a fixed
' order; Equals stops at the first part that differs. CAuthentication also works out how the
' device's entry capacity is split between authenticated users and track accounts for the current
' simple authentication mode. It can also clamp the number of entries assigned to users into a
' given range. CConstraintsDataList is a typed CollectionBase list whose Copy and Equals work item
' by item in index order.
Option Strict Off
Option Explicit On 

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth


''' <summary>
''' This XmlType namespace sets the XML type namespace for the classes in this file, separate from
''' the one the Box classes use.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CAddress
	''' <summary>
	''' All eight parts are created up front so Copy and Equals can call into each one on a fresh
	''' object; setting a property to Nothing makes those calls throw.
	''' </summary>
	Private myAbbrCollection As New Address.CAbbrCollection
	Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
	Private myProgramKeyCollection As New Address.CProgramKeyCollection
       Private myAbbrConfiguration As New Address.CAddressConfiguration
       Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
       Private myProgramKeyConfiguration As New Address.CAddressConfiguration
	Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
	Private myCopyConfiguration As New Address.CCopyConfiguration
	
       Public Property AbbrCollection() As Address.CAbbrCollection
           Get
               Return myAbbrCollection
           End Get
           Set(ByVal Value As Address.CAbbrCollection)
               myAbbrCollection = Value
           End Set
       End Property

       Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
           Get
               Return myGroupAbbrCollection
           End Get
           Set(ByVal Value As Address.CGroupAbbrCollection)
               myGroupAbbrCollection = Value
           End Set
       End Property

       Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
           Get
               Return myProgramKeyCollection
           End Get
           Set(ByVal Value As Address.CProgramKeyCollection)
               myProgramKeyCollection = Value
           End Set
       End Property

       Public Property AbbrConfiguration() As Address.CAddressConfiguration
           Get
               Return myAbbrConfiguration
           End Get
           Set(ByVal Value As Address.CAddressConfiguration)
               myAbbrConfiguration = Value
           End Set
       End Property

       Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
           Get
               Return myGroupAbbrConfiguration
           End Get
           Set(ByVal Value As Address.CAddressConfiguration)
               myGroupAbbrConfiguration = Value
           End Set
       End Property

       Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
           Get
               Return myProgramKeyConfiguration
           End Get
           Set(ByVal Value As Address.CAddressConfiguration)
               myProgramKeyConfiguration = Value
           End Set
       End Property

       Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
           Get
               Return myDefulatAddressSetting
           End Get
           Set(ByVal Value As Address.CDefulatAddressSetting)
               myDefulatAddressSetting = Value
           End Set
       End Property

       Public Property CopyConfiguration() As Address.CCopyConfiguration
           Get
               Return myCopyConfiguration
           End Get
           Set(ByVal Value As Address.CCopyConfiguration)
               myCopyConfiguration = Value
           End Set
       End Property

	Public Sub New()
	End Sub

	Public Function Copy() As CAddress
		' The result is only as independent of the original as each part's own Copy makes it.
		Dim retObj As New CAddress
		With retObj
			.AbbrCollection = Me.AbbrCollection.Copy
			.GroupAbbrCollection = Me.GroupAbbrCollection.Copy
			.ProgramKeyCollection = Me.ProgramKeyCollection.Copy
               .AbbrConfiguration = Me.AbbrConfiguration.Copy
			.GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
			.ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
			.DefulatAddressSetting = Me.DefulatAddressSetting.Copy
			.CopyConfiguration = Me.CopyConfiguration.Copy
		End With
		Return retObj
	End Function

	Public Function Equals(ByVal objInfo As CAddress) As Boolean
		' Parts are compared in declaration order, and the first mismatch returns False; objInfo
		' must not be Nothing, because the With block reads its members directly.
		With objInfo
			If Me.AbbrCollection.Equals(.AbbrCollection) = False Then Return False
			If Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
			If Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False
               If Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
			If Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
			If Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False
			If Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False
			If Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False
		End With
		Return True
	End Function
End Class

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
Public Class CAuthentication
	''' <summary>
	''' Each part starts as a new object, so Copy, Equals and the capacity methods below can read
	''' them at once.
	''' </summary>
	Private myAuthSetting As New Device.UserAuth.CAuthSetting
	Private myUserCollection As New Device.UserAuth.CUserInfoCollection
	Private myTrackCollection As New Device.UserAuth.CTrackInfoCollection
	Private myAuthCapability As New Device.UserAuth.CAuthCapability
	Private myMiddleServerInf As New Device.UserAuth.CMiddleServerInf
	
       Public Property AuthSetting() As Device.UserAuth.CAuthSetting
           Get
               Return myAuthSetting
           End Get
           Set(ByVal Value As Device.UserAuth.CAuthSetting)
               myAuthSetting = Value
           End Set
       End Property

       Public Property UserCollection() As Device.UserAuth.CUserInfoCollection
           Get
               Return myUserCollection
           End Get
           Set(ByVal Value As Device.UserAuth.CUserInfoCollection)
               myUserCollection = Value
           End Set
       End Property

       Public Property TrackCollection() As Device.UserAuth.CTrackInfoCollection
           Get
               Return myTrackCollection
           End Get
           Set(ByVal Value As Device.UserAuth.CTrackInfoCollection)
               myTrackCollection = Value
           End Set
       End Property

	Public Property AuthCapability() As Device.UserAuth.CAuthCapability
		Get
			Return myAuthCapability
		End Get
		Set(ByVal Value As Device.UserAuth.CAuthCapability)
			myAuthCapability = Value
		End Set
	End Property

	Public Property MiddleServerInf() As Device.UserAuth.CMiddleServerInf
		Get
			Return myMiddleServerInf
		End Get
		Set(ByVal Value As Device.UserAuth.CMiddleServerInf)
			myMiddleServerInf = Value
		End Set
	End Property

	Public Sub New()
	End Sub

	Public Function Copy() As CAuthentication
		' Builds the copy from each part's own Copy, in the same order as the fields.
		Dim retObj As New CAuthentication
		With retObj
			.AuthSetting = Me.AuthSetting.Copy
			.UserCollection = Me.UserCollection.Copy
			.TrackCollection = Me.TrackCollection.Copy
			.AuthCapability = Me.AuthCapability.Copy
			.MiddleServerInf = Me.MiddleServerInf.Copy
		End With
		Return retObj
	End Function

	Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
		' Stops at the first part whose Equals fails; objInfo and its parts must be set.
		With objInfo
			If Me.AuthSetting.Equals(.AuthSetting) = False Then Return False
			If Me.UserCollection.Equals(.UserCollection) = False Then Return False
			If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False
			If Me.AuthCapability.Equals(.AuthCapability) = False Then Return False
			If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
		End With
		Return True
	End Function

	Public Function GetUserMaxEntryCount() As Integer
		' Users get capacity only in the two user modes: UserAuth gives the whole
		' AuthCapability.MaxEntry, UserAuthAndTrack gives the AssignedAuthUser count, and all
		' other modes give 0. Example: MaxEntry 100 and AssignedAuthUser 30 give 100 under
		' UserAuth and 30 under UserAuthAndTrack.
		Select Case _
		 Me.AuthSetting.SimpleAuthenticateMode
			Case Is = CAuthSetting.EAuthModeSimple.None
				Return 0
			Case Is = CAuthSetting.EAuthModeSimple.TrackAccount
				Return 0
			Case Is = CAuthSetting.EAuthModeSimple.TrackPasswordOnly
				Return 0
			Case Is = CAuthSetting.EAuthModeSimple.UserAuth
				Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
			Case Is = CAuthSetting.EAuthModeSimple.UserAuthAndTrack
				Return System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
			Case Is = CAuthSetting.EAuthModeSimple.ErrorMode
				Return 0
			Case Else
				'無しのとき、なし
				Return 0
		End Select
	End Function

	''' <summary>
	''' Acts only in UserAuthAndTrack mode, the one mode where AssignedAuthUser feeds both
	''' GetUserMaxEntryCount and GetTrackMaxEntryCount; other modes leave the value untouched.
	''' </summary>
	Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

		If Me.AuthSetting.SimpleAuthenticateMode <> _
		 CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then

			Return

		End If

		Dim ilngCount As Integer = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

		' Example: min 1, max 50 and a stored 80 give 50. The lower bound is tested first, so if
		' min exceeds max, a value below min is raised to min and never checked against max.
		If ilngCount < min Then
			ilngCount = min
		ElseIf ilngCount > max Then
			ilngCount = max
		End If

		' Written back as decimal text, the value the two capacity methods read back with
		' Convert.ToInt32.
		Me.AuthSetting.AuthMode.AssignedAuthUser = ilngCount.ToString

	End Sub

	''' <summary>
	''' Mirrors GetUserMaxEntryCount: the two track modes get the whole MaxEntry, UserAuthAndTrack
	''' gets what the users leave over, and the user-only and error modes get 0.
	''' </summary>
	Public Function GetTrackMaxEntryCount() As Integer
		Select Case _
		 Me.AuthSetting.SimpleAuthenticateMode
			Case Is = CAuthSetting.EAuthModeSimple.None
				Return 0
			Case Is = CAuthSetting.EAuthModeSimple.TrackAccount
				Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
			Case Is = CAuthSetting.EAuthModeSimple.TrackPasswordOnly
				Return System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
			Case Is = CAuthSetting.EAuthModeSimple.UserAuth
				Return 0
			Case Is = CAuthSetting.EAuthModeSimple.UserAuthAndTrack
				Dim ilngTrackMaxCount As Integer
				Dim ilngUserMaxCount As Integer

				ilngTrackMaxCount = System.Convert.ToInt32(Me.AuthCapability.MaxEntry)
				ilngUserMaxCount = System.Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

				' Example: MaxEntry 100 with 30 assigned to users leaves 70 for tracks; if
				' AssignedAuthUser exceeds MaxEntry the result is negative, for instance 100 and
				' 120 give -20.
				Return ilngTrackMaxCount - ilngUserMaxCount

			' ErrorMode returns 0 explicitly; a mode with no Case here leaves the Select, and the
			' function then returns Integer's default of 0.
			Case Is = CAuthSetting.EAuthModeSimple.ErrorMode
				Return 0
		End Select
	End Function
End Class

   <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device")> _
   Public Class CConstraintsDataList
       Inherits CollectionBase

       ''' <summary>
       ''' Casts the stored entry back to CConstraintsDataInf; an index outside 0 to Count - 1
       ''' raises ArgumentOutOfRangeException.
       ''' </summary>
       Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
           Get
               Return CType(List.Item(index), Constraints.CConstraintsDataInf)
           End Get
           Set(ByVal Value As Constraints.CConstraintsDataInf)
               List.Item(index) = Value
           End Set
       End Property
       Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
           ' CollectionBase rejects Nothing with ArgumentNullException and otherwise returns the
           ' new entry's index, which is the previous Count.
           Return List.Add(value)
       End Function

       Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
           Return List.IndexOf(value)
       End Function

       Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
           List.Insert(index, value)
       End Sub

       Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
           ' Removing an entry that is not in the list raises ArgumentException from
           ' CollectionBase.
           List.Remove(value)
       End Sub

       Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
           Return List.Contains(value)

       End Function

       ''' <summary>
       ''' コピー
       ''' </summary>
       ''' <returns>コピーされたオブジェクト</returns>
       Public Function Copy() As CConstraintsDataList
           Dim iIdx As Integer
           Dim retObj As New CConstraintsDataList

           ' Appends each entry's Copy in index order, so the copy keeps the original order and
           ' count.
           For iIdx = 0 To Me.Count - 1
               retObj.Add(Me.Item(iIdx).Copy)
           Next iIdx

           Return retObj
       End Function

       ''' <summary>
       ''' オブジェクト内容同値比較
       ''' </summary>
       ''' <returns>True:同じオブジェクト, False:異なるオブジェクト</returns>
       Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
           ' Nothing or a different Count is unequal at once; after that, entries are compared by
           ' position, so the same entries in another order are unequal.
           If objInfo Is Nothing Then Return False
           If objInfo.Count <> Me.Count Then Return False

           Dim iIdx As Integer
           For iIdx = 0 To Me.Count - 1
               If objInfo.Item(iIdx).Equals(Me.Item(iIdx)) = False Then Return False
           Next iIdx

           Return True
       End Function

   End Class
