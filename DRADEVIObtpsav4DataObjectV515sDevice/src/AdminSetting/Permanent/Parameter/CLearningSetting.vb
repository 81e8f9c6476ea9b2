' Holds the learning settings: an On/Off enable switch, an adjustment level as text, a collection
' of learning timers and an On/Off usage-data-clear switch. The constructor sets every field, so
' on a fresh instance Copy and Equals can dereference all four without a Nothing check. Copy and
' Equals pass the timer collection to its own Copy and Equals, while the strings are copied and
' compared directly. IsEnable and IsUsageDataClear are Boolean views over the two switch strings
' and are kept out of XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    Public Class CLearningSetting
        Private myEnable As String
        Private myAutoAdjustmentLevel As String
        Private myLearningTimerList As CLearningTimerListCollection
        Private myUsageDataClear As String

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
            myEnable = CLearningSetting.CONST_OFF
            ' The level is a number stored as text, starting at "1".
            myAutoAdjustmentLevel = "1"
            ' Starts as a new empty collection, not Nothing, so Copy and Equals can call into it.
            myLearningTimerList = New CLearningTimerListCollection
            myUsageDataClear = CLearningSetting.CONST_OFF
        End Sub

        Public Function Copy() As CLearningSetting
            Dim objCopyDest As New CLearningSetting

            With objCopyDest
                .Enable = Me.Enable
                .AutoAdjustmentLevel = Me.AutoAdjustmentLevel
                ' Uses the collection's own Copy instead of assigning the same reference.
                .LearningTimerList = Me.LearningTimerList.Copy
                .UsageDataClear = Me.UsageDataClear
            End With

            Return objCopyDest
        End Function

        ''' <summary>
        ''' Overloads adds a typed overload beside Object.Equals, so a call through an Object
        ''' reference still uses Object.Equals; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningSetting) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.AutoAdjustmentLevel.Equals(.AutoAdjustmentLevel) = False Then Return False
                ' CLearningTimerListCollection.Equals decides whether the timer lists match.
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
                ' Reading normalizes Nothing or "" to "Off" in the field, so after the read Enable
                ' returns "Off"; only the exact text "On" gives True.
                If String.IsNullOrEmpty(myEnable) = True Then myEnable = CLearningSetting.CONST_OFF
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
                ' Applies the same normalization to UsageDataClear: a value of "" reads as False
                ' and leaves the field set to "Off".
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

End Namespace
