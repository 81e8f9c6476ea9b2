Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 夏時間設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSummerTime

#Region "Fields"

        ''' <summary>
        ''' Starts as "False". No Boolean conversion happens in this class, so any text is stored
        ''' exactly as given.
        ''' </summary>
        Private myEnable As String = CStr(False)
        Private myValue As String = ""
        ''' <summary>
        ''' Created here so Copy and Equals can dereference it on a new instance.
        ''' </summary>
        Private mySummerTimeSetting As New CSummerTimeSetting

#End Region


#Region "Properties"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal value As String)
                Me.myValue = value
            End Set
        End Property

        Public Property SummerTimeSetting() As CSummerTimeSetting
            Get
                Return Me.mySummerTimeSetting
            End Get
            Set(ByVal value As CSummerTimeSetting)
                Me.mySummerTimeSetting = value
            End Set
        End Property

#End Region

        Public Sub New()

        End Sub

        Public Function Copy() As CSummerTime
            Dim objNew As New CSummerTime

            With objNew
                .Enable = Me.Enable
                .Value = Me.Value
                ' Uses SummerTimeSetting.Copy so the start and end details are not shared with the
                ' copy.
                .SummerTimeSetting = Me.SummerTimeSetting.Copy
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Enable and Value are compared ordinally, so "False" and
        ''' "false" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSummerTime) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.SummerTimeSetting.Equals(.SummerTimeSetting) = False Then Return False
            End With
            Return True
        End Function

    End Class



End Namespace
