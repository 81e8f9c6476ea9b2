Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace UserAuth
	''' <summary>
	''' Account-tracking settings and counters for one entry, with its edit state and a pending
	''' counter-clear request.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth")> _
	Public Class CTrackInfo

#Region "定数"
#End Region

#Region "Properties"
		''' --------------------------------------------------------------
		''' <summary>
		''' get/set track setting parameter
		''' </summary>
		''' <value>track setting parameter</value>
		''' <returns>track setting parameter</returns>
		''' <remarks></remarks>
		''' --------------------------------------------------------------
		Public Property TrackSetting() As New UserAuth.Parameter.CTrackSetting
		''' <summary>
		''' get/set track counter parameter
		''' </summary>
		''' <value>track counter parameter</value>
		''' <returns>track counter parameter</returns>
		''' <remarks></remarks>
		Public Property TrackCounter() As New UserAuth.Parameter.CTrackCounter
		''' <summary>
		''' get/set edit flag
		''' </summary>
		''' <value>edit flag</value>
		''' <returns>edit flag</returns>
		''' <remarks></remarks>
		Public Property EditFlag() As CEnumDefine.EEditFlag
			Get
				Return Me.myEditFlag
			End Get
			Set(ByVal value As CEnumDefine.EEditFlag)
				Me.myEditFlag = value
			End Set
		End Property
		''' <summary>
		''' NotRegistered by default, so a new object is neither an entry nor an error, and IsExist
		''' is False.
		''' </summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
#End Region

#Region "その他用プロパティ"
		''' <summary>
		''' get/set execute counter clear status
		''' </summary>
		''' <value>counter clear status</value>
		''' <returns>counter clear status</returns>
		''' <remarks></remarks>
		Public Property ExecuteCounterClear As String
			Get
				Return Me.myExecuteCounterClear
			End Get
			Set(ByVal value As String)
				Me.myExecuteCounterClear = value
			End Set
		End Property
		''' <summary>
		''' Kept as "True"/"False" text for XML; IsExecuteCounterClear reads and writes it as a
		''' Boolean.
		''' </summary>
		Private myExecuteCounterClear As String = Boolean.FalseString
#End Region

#Region "Public Method"

		''' -----------------------------------------------------------
		''' <summary>
		''' copy objects
		''' </summary>
		''' <returns>copied object</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Function Copy() As CTrackInfo

			Dim ret As New CTrackInfo

			With ret
				.TrackSetting = Me.TrackSetting.Copy
				.TrackCounter = Me.TrackCounter.Copy
				' EditFlag is copied, but Equals ignores it.
				.EditFlag = Me.EditFlag
				.ExecuteCounterClear = Me.ExecuteCounterClear
			End With

			Return ret

		End Function
		''' -----------------------------------------------------------
		''' <summary>
		''' is object same or not 
		''' </summary>
		''' <param name="objInfo">compare object</param>
		''' <returns>True:same False:different</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean


			' Compares settings, counters and the clear flag only, so objects that differ just in
			' edit state are equal. objInfo must not be Nothing.
			With objInfo
				If Not Me.TrackSetting.Equals(.TrackSetting) Then
					Return False
				End If
				If Not Me.TrackCounter.Equals(.TrackCounter) Then
					Return False
				End If
				' Ordinal text comparison: "True" and "true" differ although both read as True.
				If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
					Return False
				End If

			End With
			Return True

		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' set default object
		''' </summary>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Sub SetDefault()
			' Nested objects are reset in place, so references to them held elsewhere see the
			' reset.
			Me.TrackSetting.SetDefault()
			Me.TrackCounter.SetDefault()
			Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
			Me.myExecuteCounterClear = Boolean.FalseString
		End Sub

		''' -----------------------------------------------------------
		''' <summary>
		''' check the flag entry status
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function IsEntry() As Boolean
			' Registered counts as an entry but not as an edit; see IsEdited.
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' check the flag edit status
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function IsEdited() As Boolean
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' check the flag error status
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function IsError() As Boolean
			' Both error flags count, and IsExist treats them as existing.
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' -----------------------------------------------------------
		''' <summary>
		''' check the flag delete status
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function IsDeleted() As Boolean
			Select Case Me.myEditFlag
				Case CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function
		''' -----------------------------------------------------------
		''' <summary>
		''' check exist object
		''' </summary>
		''' <returns>check result boolean</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		Public Function IsExist() As Boolean

			' Or evaluates both calls. True for Modified, Appended, Deleted, Registered, OnError
			' and OnErrorDuplicate; false otherwise, e.g. NotRegistered.
			Return (Me.IsEntry Or Me.IsError)

		End Function
#End Region

#Region "その他用プロパティ"

		''' -----------------------------------------------------------
		''' <summary>
		''' get/set execute counter clear status
		''' </summary>
		''' <value>counter clear status</value>
		''' <returns>counter clear status</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------
		<System.Xml.Serialization.XmlIgnore()> Public Property IsExecuteCounterClear As Boolean
			Get
				' Accepts True or False in any case, and numeric text; any other text throws
				' InvalidCastException.
				Return CType(Me.myExecuteCounterClear, Boolean)
			End Get
			Set(ByVal value As Boolean)
				' CStr gives "True" or "False", the same text as Boolean.TrueString and
				' FalseString, so the default and written values compare equal.
				Me.myExecuteCounterClear = CStr(value)

			End Set
		End Property
#End Region

	End Class

End Namespace
