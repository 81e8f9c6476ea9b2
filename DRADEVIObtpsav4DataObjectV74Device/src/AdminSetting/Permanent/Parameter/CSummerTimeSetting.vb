Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 夏時間設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="SummerTimeSetting")> _
    Public Class CSummerTimeSetting


#Region "Constants"

        ''' <summary>
        ''' Expected values of SettingType. The setter does not check them.
        ''' </summary>
        Public Const SettingType_Day As String = "Day"
        Public Const SettingType_Week As String = "Week"

#End Region


#Region "Fields"

        Private mySettingType As String
        Private myStartTime As CSummerTimeDetail
        Private myEndTime As CSummerTimeDetail

#End Region

#Region "Properties"

        Public Property SettingType() As String
            Get
                Return mySettingType
            End Get
            Set(ByVal Value As String)
                mySettingType = Value
            End Set
        End Property

        ''' <summary>
        ''' The element names are fixed explicitly, so the serialized XML keeps StartTime and
        ''' EndTime even if the properties are renamed.
        ''' </summary>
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

#End Region


#Region "Constructor"

        Public Sub New()
            MyBase.New()

            ' Both details are created here, so Copy and Equals do not meet Nothing on a new
            ' instance. XmlSerializer also needs this parameterless constructor.
            mySettingType = SettingType_Day
            myStartTime = New CSummerTimeDetail
            myEndTime = New CSummerTimeDetail
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CSummerTimeSetting
            Dim newValue As New CSummerTimeSetting
            With newValue
                .SettingType = Me.SettingType
                ' Each detail is copied, not shared.
                .StartTime = Me.StartTime.Copy
                .EndTime = Me.EndTime.Copy
            End With

            Return newValue
        End Function

        ''' <summary>
        ''' The argument must not be Nothing. Checking stops at the first mismatch: SettingType
        ''' first, then StartTime, then EndTime.
        ''' </summary>
        Public Function Equals(ByVal Value As CSummerTimeSetting) As Boolean
            With Value
                If Me.SettingType.Equals(.SettingType) = False Then Return False
                If Me.StartTime.Equals(.StartTime) = False Then Return False
                If Me.EndTime.Equals(.EndTime) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class


End Namespace
