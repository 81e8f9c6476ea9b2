' Pairs a setting type with a start and an end CSummerTimeDetail. XmlSerializer writes them under
' the names SummerTimeSetting, StartTime and EndTime. Copy and Equals recurse into both detail
' objects, so a CSummerTime that contains this class can be cloned or compared as a whole.
Imports System

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="SummerTimeSetting")> _
    Public Class CSummerTimeSetting
        ''' <summary>
        ''' These are the two SettingType values. The default is SettingType_Day, and the setter
        ''' accepts any string.
        ''' </summary>
        Public Const SettingType_Day As String = "Day"
        Public Const SettingType_Week As String = "Week"
        Private mySettingType As String = SettingType_Day
        ''' <summary>
        ''' Both boundaries start as new detail objects, so StartTime and EndTime are not Nothing
        ''' unless a caller assigns Nothing.
        ''' </summary>
        Private myStartTime As New CSummerTimeDetail
        Private myEndTime As New CSummerTimeDetail
        Public Property SettingType() As String
            Get
                Return mySettingType
            End Get
            Set(ByVal Value As String)
                mySettingType = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="StartTime")> _
        Public Property StartTime() As CSummerTimeDetail
            Get
                Return myStartTime
            End Get
            Set(ByVal Value As CSummerTimeDetail)
                myStartTime = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="EndTime")> _
        Public Property EndTime() As CSummerTimeDetail
            Get
                Return myEndTime
            End Get
            Set(ByVal Value As CSummerTimeDetail)
                myEndTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Start and end are cloned by their own Copy, so changing a boundary in the clone leaves
        ''' this instance untouched.
        ''' </summary>
        Public Function Copy() As CSummerTimeSetting
            Dim Ret As New CSummerTimeSetting
            With Ret
                .SettingType = SettingType
                .StartTime = StartTime.Copy
                .EndTime = EndTime.Copy
            End With
            Return Ret
        End Function
        ''' <summary>
        ''' Checks SettingType, then StartTime, then EndTime, returning False at the first
        ''' difference. objInfo and both of its boundaries must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSummerTimeSetting) As Boolean
            With objInfo
                If Not SettingType.Equals(.SettingType) Then
                Return False
                End If
                If Not StartTime.Equals(.StartTime) Then
                Return False
            End If
            If Not EndTime.Equals(.EndTime) Then
                Return False
            End If
            End With
            Return True
        End Function

    End Class

End Namespace
