' Defines four device parameter types that serialize to XML and are copied and compared field by
' field. CHidIClass holds three text settings with fixed defaults. CLearningSetting holds On/Off
' text flags, an adjustment level and a CLearningTimerListCollection. That collection holds
' CLearningTimer entries, each pairing a weekday code with on and off times. CLearningSetting's
' Copy and Equals hand the timer list to the collection's Copy and Equals, which call each
' CLearningTimer's, which in turn call CCommonTimeAccessValue's, so a copy or comparison runs down
' all levels. Boolean wrappers excluded from XML translate the On/Off text for callers.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
#Region "UserAddress"

#Region "CIfaxPermanentAddress"
#End Region

#End Region

#Region "Job Flow"

#Region "Class CInputProfile"
#End Region

#Region "Sub Class CInputTextProfile "
#End Region

#Region "Sub Class CInputPhototProfile "
#End Region

#Region "Sub Class CInputGraphicProfile "

#End Region

#End Region

#Region "Permanent Report"
#End Region

#Region "Fax Part"

#Region "CIfaxModeCapability"
#End Region
#End Region

#Region "Holdboxjob"
#End Region

#Region "CIfaxAuthentication"
#End Region

#Region "CHeaderFooterUserTrackName"
#End Region

#Region "Class CInformation"
#End Region

#Region "Class CInitialMode"
#End Region


#Region "Class IPAddress"

#End Region


#Region "CHidIClass"
    ''' <summary>
    ''' Three identifier settings kept as strings; they are copied and compared only as text, with
    ''' no numeric parsing or range check in this class.
    ''' </summary>
    Public Class CHidIClass
        Private myIdBlockNumber As String
        Private myIdByteAddress As String
        Private myIdLength As String

        Public Property IdBlockNumber() As String
            Get
                Return Me.myIdBlockNumber
            End Get
            Set(ByVal Value As String)
                Me.myIdBlockNumber = Value
            End Set
        End Property

        Public Property IdByteAddress() As String
            Get
                Return Me.myIdByteAddress
            End Get
            Set(ByVal Value As String)
                Me.myIdByteAddress = Value
            End Set
        End Property

        Public Property IdLength() As String
            Get
                Return Me.myIdLength
            End Get
            Set(ByVal Value As String)
                Me.myIdLength = Value
            End Set
        End Property

        ''' <summary>
        ''' New instances start at block "0", byte address "6" and length "1", and these are the
        ''' values a default-built object serializes and compares with.
        ''' </summary>
        Public Sub New()
            Me.myIdBlockNumber = "0"
            Me.myIdByteAddress = "6"
            Me.myIdLength = "1"
        End Sub

        Public Function Copy() As CHidIClass
            Dim objInfo As New CHidIClass

            With objInfo
                .IdBlockNumber = Me.IdBlockNumber
                .IdByteAddress = Me.IdByteAddress
                .IdLength = myIdLength
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the three strings in order with String.Equals, which is ordinal, so "06" and
        ''' "6" differ even though they read as the same number.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHidIClass) As Boolean
            With objInfo
                If Not Me.IdBlockNumber.Equals(.IdBlockNumber) Then Return False
                If Not Me.IdByteAddress.Equals(.IdByteAddress) Then Return False
                If Not Me.IdLength.Equals(.IdLength) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "Class CInspectLog "
#End Region

#Region "Class LearningSetting"

    '-- New added class ver 3.0
    Public Class CLearningSetting
        Private myEnable As String
        Private myAutoAdjustmentLevel As String
        Private myLearningTimerList As CLearningTimerListCollection
        Private myUsageDataClear As String

        ''' <summary>
        ''' Enable and UsageDataClear hold one of these two texts. The Is... wrappers below treat
        ''' anything other than exactly "On" as off.
        ''' </summary>
        Public Const CONST_ON As String = "On"
        Public Const CONST_OFF As String = "Off"

        Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Property AutoAdjustmentLevel() As String
            Get
                Return Me.myAutoAdjustmentLevel
            End Get
            Set(ByVal value As String)
                Me.myAutoAdjustmentLevel = value
            End Set
        End Property

        Property LearningTimerList() As CLearningTimerListCollection
            Get
                Return Me.myLearningTimerList
            End Get
            Set(ByVal value As CLearningTimerListCollection)
                Me.myLearningTimerList = value
            End Set
        End Property

        Property UsageDataClear() As String
            Get
                Return Me.myUsageDataClear
            End Get
            Set(ByVal value As String)
                Me.myUsageDataClear = value
            End Set
        End Property

        ''' <summary>
        ''' Starts off, at level "1", with an empty timer list. The list has to stay non-Nothing,
        ''' because Copy and Equals call into it without a check.
        ''' </summary>
        Public Sub New()
            Me.myEnable = CONST_OFF
            Me.myAutoAdjustmentLevel = "1"
            Me.myLearningTimerList = New CLearningTimerListCollection
            Me.myUsageDataClear = CONST_OFF
        End Sub

        Public Function Copy() As CLearningSetting
            Dim ret As New CLearningSetting
            With ret
                .Enable = Me.Enable
                .AutoAdjustmentLevel = Me.AutoAdjustmentLevel
                ' The timer list goes through the collection's own Copy, which copies each timer,
                ' rather than sharing the collection object.
                .LearningTimerList = Me.LearningTimerList.Copy
                .UsageDataClear = Me.UsageDataClear
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Checks the fields in order and returns at the first mismatch. The timer list comparison
        ''' depends on order, so the same timers in another order make two settings unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningSetting) As Boolean
            'Enable 
            If Not Me.Enable.Equals(objInfo.Enable) Then
                Return False
            End If
            'AutoAdjustmentLevel
            If Not Me.AutoAdjustmentLevel.Equals(objInfo.AutoAdjustmentLevel) Then
                Return False
            End If
            'LearningTimerList
            If Not Me.LearningTimerList.Equals(objInfo.LearningTimerList) Then
                Return False
            End If
            'UsageDataClear
            If Not Me.UsageDataClear.Equals(objInfo.UsageDataClear) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of serialized output, so only the Enable text is
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing flag is rewritten to "Off" before the check, so merely
                ' reading this property also changes the stored Enable text.
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = CONST_OFF
                End If
                ' The match is exact and case-sensitive: "On" gives True, while "on" or "ON" gives
                ' False.
                If Me.myEnable.Equals(CONST_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = CONST_ON
                Else
                    Me.myEnable = CONST_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUsageDataClear() As Boolean
            Get
                ' Follows the same rule as IsEnable: an empty value is stored back as "Off", and
                ' only the exact text "On" reads as True.
                If String.IsNullOrEmpty(Me.myUsageDataClear) Then
                    Me.myUsageDataClear = CONST_OFF
                End If
                If Me.myUsageDataClear.Equals(CONST_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUsageDataClear = CONST_ON
                Else
                    Me.myUsageDataClear = CONST_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' XmlType gives this class the type name LearningTimer in serialized XML, independent of the
    ''' class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LearningTimer")> _
    Public Class CLearningTimer
        Private myWeek As String
        Private myOnTime As DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue
        Private myOffTime As DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue

        ''' <summary>
        ''' These are the weekday codes defined for Week. The setter does not check values against
        ''' them.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal value As String)
                Me.myWeek = value
            End Set
        End Property

        Property OnTime() As DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue
            Get
                Return Me.myOnTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue)
                Me.myOnTime = value
            End Set
        End Property

        Property OffTime() As DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue
            Get
                Return Me.myOffTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue)
                Me.myOffTime = value
            End Set
        End Property

        ''' <summary>
        ''' A new timer starts with an empty Week and new time objects, so Equals can call
        ''' Week.Equals and the time objects' methods without Nothing checks.
        ''' </summary>
        Public Sub New()
            Me.myWeek = ""
            Me.myOnTime = New DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue
            Me.myOffTime = New DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CCommonTimeAccessValue
        End Sub

        Public Function Copy() As CLearningTimer
            Dim ret As New CLearningTimer
            With ret
                .Week = Me.Week
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Week is compared with ordinal String.Equals, so "Mon" and "mon" differ, while the times
        ''' defer to CCommonTimeAccessValue.Equals.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CLearningTimer) As Boolean
            'Week
            If Not Me.Week.Equals(objInfo.Week) Then
                Return False
            End If
            'OnTime
            If Not Me.OnTime.Equals(objInfo.OnTime) Then
                Return False
            End If
            'OffTime
            If Not Me.OffTime.Equals(objInfo.OffTime) Then
                Return False
            End If
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Serialized under the type name LearningTimerList. The typed members cast to CollectionBase's
    ''' inner List or forward to it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LearningTimerList")> _
    Public Class CLearningTimerListCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CLearningTimer
            Get
                Return CType(List.Item(index), CLearningTimer)
            End Get
            Set(ByVal value As CLearningTimer)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which List.Add placed the timer.
        ''' </summary>
        Public Overloads Function Add(ByVal value As CLearningTimer) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CLearningTimer) As Integer
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CLearningTimer)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CLearningTimer)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CLearningTimer) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Adds each timer's Copy in index order, so the new collection holds separate
        ''' CLearningTimer objects with the same Week text.
        ''' </summary>
        Public Function Copy() As CLearningTimerListCollection
            Dim ret As New CLearningTimerListCollection
            For i As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next i
            Return ret
        End Function

        ''' <summary>
        ''' Nothing or a different count returns False. Otherwise entries are compared at the same
        ''' index by calling the argument's timer Equals. For example, [Mon, Tue] against [Tue, Mon]
        ''' fails at index 0, while two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningTimerListCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next i
            Return True
        End Function
    End Class
#End Region

End Namespace
