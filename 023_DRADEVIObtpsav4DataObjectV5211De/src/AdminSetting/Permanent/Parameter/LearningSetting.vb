' Models a learning feature's settings: an on/off flag, an adjustment level, a usage-data-clear
' flag and a list of weekday timers. CLearningSetting owns a CLearningTimerListCollection, a typed
' wrapper over CollectionBase holding CLearningTimer entries, each with a weekday code and on and
' off times. Copy runs down this tree, each level creating new objects and calling the next
' level's Copy, and Equals runs down the same way, so two settings match only if every timer
' matches position by position. The on/off flags are stored as "On"/"Off" text with XML-ignored
' Boolean views.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    Public Class CLearningSetting
        Private myEnable As String
        Private myAutoAdjustmentLevel As String
        Private myLearningTimerList As CLearningTimerListCollection
        Private myUsageDataClear As String

        ''' <summary>
        ''' Flag text written by the Boolean setters; the getters compare against CONST_ON
        ''' case-sensitively, so "on" reads as False.
        ''' </summary>
        Public Const CONST_ON As String = "On"
        Public Const CONST_OFF As String = "Off"

        ''' <summary>
        ''' 有効 (文字列)
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Auto Adjustment Level
        ''' </summary>
        Public Property AutoAdjustmentLevel() As String
            Get
                Return myAutoAdjustmentLevel
            End Get
            Set(ByVal value As String)
                myAutoAdjustmentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' LearningTimerList
        ''' </summary>
        Public Property LearningTimerList() As CLearningTimerListCollection
            Get
                Return myLearningTimerList
            End Get
            Set(ByVal value As CLearningTimerListCollection)
                myLearningTimerList = value
            End Set
        End Property

        ''' <summary>
        ''' Learning UsageDataClear
        ''' </summary>
        Public Property UsageDataClear() As String
            Get
                Return myUsageDataClear
            End Get
            Set(ByVal value As String)
                myUsageDataClear = value
            End Set
        End Property

        Public Sub New()
            ' Both flags start as "Off" and the level as the text "1"; the timer list starts empty
            ' but non-null, which Copy and Equals require.
            myEnable = CLearningSetting.CONST_OFF
            myAutoAdjustmentLevel = "1"
            myLearningTimerList = New CLearningTimerListCollection
            myUsageDataClear = CLearningSetting.CONST_OFF
        End Sub

        Public Function Copy() As CLearningSetting
            Dim objCopyDest As New CLearningSetting

            With objCopyDest
                .Enable = Me.Enable
                .AutoAdjustmentLevel = Me.AutoAdjustmentLevel
                ' The timer list is duplicated through its own Copy, so adding or changing timers
                ' on the copy leaves this instance's list untouched.
                .LearningTimerList = Me.LearningTimerList.Copy
                .UsageDataClear = Me.UsageDataClear
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLearningSetting) As Boolean
            With objInfo
                ' Flags and level compare as exact text, so "Off" and "off" differ here even
                ' though both read as False through IsEnable.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.AutoAdjustmentLevel.Equals(.AutoAdjustmentLevel) = False Then Return False
                ' Defers to the collection's Equals, which checks the count first and then each
                ' timer by position.
                If Me.LearningTimerList.Equals(.LearningTimerList) = False Then Return False
                If Me.UsageDataClear.Equals(.UsageDataClear) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' A null or empty flag is rewritten to "Off" on read, so reading this property can
                ' change what Enable returns and what is serialized.
                If String.IsNullOrEmpty(myEnable) = True Then myEnable = CLearningSetting.CONST_OFF
                ' Only the exact text "On" reads as True; "on", "True" or any other value reads as
                ' False.
                If myEnable.Equals(CLearningSetting.CONST_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = CLearningSetting.CONST_ON
                Else
                    myEnable = CLearningSetting.CONST_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 有効/無効(UsageDataClear)
        ''' </summary>
        <XmlIgnore()> Public Property IsUsageDataClear() As Boolean
            Get
                ' Same repair as IsEnable: a null or empty value becomes "Off" before the check.
                If String.IsNullOrEmpty(myUsageDataClear) = True Then myUsageDataClear = CLearningSetting.CONST_OFF
                If myUsageDataClear.Equals(CLearningSetting.CONST_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUsageDataClear = CLearningSetting.CONST_ON
                Else
                    myUsageDataClear = CLearningSetting.CONST_OFF
                End If
            End Set
        End Property

    End Class

    <XmlType(TypeName:="LearningTimer")> _
    Public Class CLearningTimer
        Private myWeek As String
        Private myOnTime As Common.CCommonTimeAccessValue
        Private myOffTime As Common.CCommonTimeAccessValue

        ''' <summary>
        ''' Three-letter weekday codes; the Week setter accepts any string, and New leaves it empty.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"


        ''' <summary>
        ''' 曜日
        ''' </summary>
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal value As String)
                myWeek = value
            End Set
        End Property

        ''' <summary>
        ''' ON時間
        ''' </summary>
        Public Property OnTime() As Common.CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myOnTime = value
            End Set
        End Property

        ''' <summary>
        ''' OFF時間
        ''' </summary>
        Public Property OffTime() As Common.CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myOffTime = value
            End Set
        End Property

        Public Sub New()
            ' Empty weekday and new time objects, so Copy and Equals can call members without null
            ' checks.
            myWeek = ""
            myOnTime = New Common.CCommonTimeAccessValue
            myOffTime = New Common.CCommonTimeAccessValue
        End Sub

        Public Function Copy() As CLearningTimer
            Dim objCopyDest As New CLearningTimer

            With objCopyDest
                .Week = Me.Week
                ' Times are copied through their own Copy rather than assigned by reference.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLearningTimer) As Boolean
            With objInfo
                ' Weekday codes compare exactly, so "mon" does not match Week_Monday; the times
                ' are compared by their own Equals.
                If Me.Week.Equals(.Week) = False Then Return False
                If Me.OnTime.Equals(.OnTime) = False Then Return False
                If Me.OffTime.Equals(.OffTime) = False Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Serialized under the XML type name LearningTimerList; the typed members below wrap
    ''' CollectionBase's inner List.
    ''' </summary>
    <XmlType(TypeName:="LearningTimerList")> _
       Public Class CLearningTimerListCollection
        Inherits CollectionBase

#Region "プロパティ設定"
        Default Public Property Item(ByVal index As Integer) As CLearningTimer
            Get
                ' CType casts the stored object back to CLearningTimer; an index outside 0 to
                ' Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CLearningTimer)
            End Get
            Set(ByVal Value As CLearningTimer)
                List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "コレクション操作メソッド"
        Public Function Add(ByVal value As CLearningTimer) As Integer

            ' Returns the zero-based position of the added timer; adding to a list of two timers
            ' returns 2.
            Return List.Add(value)

        End Function

        Public Function IndexOf(ByVal value As CLearningTimer) As Integer

            ' The search uses Equals(Object), which CLearningTimer's typed overload does not
            ' override, so only the same instance is found, not an equal copy; -1 means absent.
            Return List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CLearningTimer)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CLearningTimer)

            ' Matches by reference like IndexOf, so a copy of a stored timer is not the one it
            ' finds.
            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CLearningTimer) As Boolean

            Return (List.Contains(value))

        End Function

        Public Function Copy() As CLearningTimerListCollection
            ' Builds a new collection and adds a Copy of each timer in order, so positions and
            ' values match but no timer object is shared.
            Dim objCopyDest As New CLearningTimerListCollection

            For i As Integer = 0 To Me.Count - 1
                objCopyDest.Add(Me.Item(i).Copy)
            Next

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLearningTimerListCollection) As Boolean
            ' A null argument returns False rather than throwing.
            If objInfo Is Nothing Then Return False
            ' Different counts end the check early; two empty lists compare equal.
            If Not objInfo.Count = Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Position-sensitive: the same timers in a different order compare unequal; each
                ' pair uses CLearningTimer's typed Equals with the argument's item as the
                ' receiver.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
