' Holds the weekly timer: an enable flag kept as text, a collection of timer settings, and
' lunch-time, overtime and permission sub-objects, serialized under the XML type name
' "WeeklyTimer". Copy asks the collection and each sub-object for its own copy. Equals compares
' the five members in order and stops at the first difference. IsEnable gives code a Boolean view
' of the text flag and is kept out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	<XmlType("WeeklyTimer")> _
	Public Class CWeeklyTimer

		' 有効／無効 
		Private myEnable As String = "False" 
		' タイマーサービス設定Collection 
		Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection() 
		' 昼休み設定情報 
		Private myLunchTime As New CLunchTime() 
		' 時間外設定情報 
		Private myOverTime As New COverTime() 
		' 操作許可情報 
		Private myPermission As New CPermission() 
	
        ''' <exclude/>
		Public Property Enable() As String
		    Get
                Return myEnable
		    End Get
		    Set(value as String)
				myEnable = value
		    End Set
		End Property
		
        ''' <exclude/>
        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
		    Get
                Return myWeeklyTimerSettingList
		    End Get
		    Set(value as CWeeklyTimerSettingCollection)
				myWeeklyTimerSettingList = value
		    End Set
		End Property
	 
        ''' <exclude/>
		Public Property LunchTime() As CLunchTime
		    Get
                Return myLunchTime
		    End Get
		    Set(value as CLunchTime)
				myLunchTime = value
		    End Set
		End Property
	
        ''' <exclude/>
		Public Property OverTime() As COverTime
		    Get
                Return myOverTime
		    End Get
		    Set(value as COverTime)
				myOverTime = value
		    End Set
		End Property
	
        ''' <exclude/>
		Public Property Permission() As CPermission
		    Get
                Return myPermission
		    End Get
		    Set(value as CPermission)
				myPermission = value
		    End Set
		End Property
	
        ''' <exclude/>
		Public Sub New()
		End Sub
		
        ''' <exclude/>
		Public Function Copy() As CWeeklyTimer
			Dim ret As New CWeeklyTimer()
			
			With ret
				.Enable = Me.Enable
				' The collection and sub-objects are copied through their own Copy methods, so the
				' clone shares no mutable state with the original.
				.WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
				.LunchTime = Me.LunchTime.Copy()
				.OverTime = Me.OverTime.Copy()
				.Permission = Me.Permission.Copy()
			End With
			
			Return ret
		End Function
		
		'===========================================================================
		' Summary   : 内容を比較する。
		'           : 
		' Parameters: CWeeklyTimer
		' Returns   : 
		'===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
			' objInfo is already a CWeeklyTimer, so DirectCast converts nothing here. objInfo must
			' still be non-Nothing, as must every member of this instance.
			With DirectCast(objInfo, CWeeklyTimer)
				If Not Me.Enable.Equals( .Enable) Then
					Return False
				End If
				' What counts as an equal list of timer settings is decided by the collection's
				' own Equals.
				If Not Me.WeeklyTimerSettingList.Equals( .WeeklyTimerSettingList) Then
					Return False
				End If
				If Not Me.LunchTime.Equals( .LunchTime) Then
					Return False
				End If
				If Not Me.OverTime.Equals( .OverTime) Then
					Return False
				End If
				If Not Me.Permission.Equals( .Permission) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		
        ''' <exclude/>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
		    Get
		        ' CBool parses the stored text. The default "False" gives False, and "True" or
		        ' "true" gives True. Text that is neither Boolean nor numeric, such as "", throws
		        ' InvalidCastException.
		        Return CBool(myEnable)
		    End Get
		    Set(value As Boolean)
				' CStr(True) yields "True" and CStr(False) yields "False", so values written here
				' read back unchanged and match the default format.
				myEnable = CStr(value)
		    End Set
		End Property
		
	End Class
End Namespace
