' Holds one alert setting as three strings plus a nested Parameter.CReportItem, and the
' constructor gives each a value so Copy and Equals can run on a fresh instance. Copy creates a
' new CAlert whose report item comes from CReportItem.Copy. Equals checks Enable, ReportAddress,
' ReportTime and ReportItem in that order and returns False at the first mismatch. Any new field
' must be added to the constructor, Copy and Equals together, or it will be lost on copy and
' ignored in comparison.
Namespace AdminSetting.Permanent


    ''' <summary>
    ''' アラート
    ''' </summary>
    Public Class CAlert
        '== Properties ====================================================
        ''' <summary>有効・無効</summary>
        Private myEnable As String
        ''' <summary>レポート宛先</summary>
        Private myReportAddress As String
        ''' <summary>定期レポート時刻</summary>
        Private myReportTime As String
        ''' <summary>レポート項目</summary>
        Private myReportItem As Parameter.CReportItem

        '== Accessor ====================================================
        ''' <summary>有効・無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>レポート宛先</summary>
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal Value As String)
                myReportAddress = Value
            End Set
        End Property
        ''' <summary>定期レポート時刻</summary>
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal Value As String)
                myReportTime = Value
            End Set
        End Property
        ''' <summary>レポート項目</summary>
        Public Property ReportItem() As Parameter.CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal Value As Parameter.CReportItem)
                myReportItem = Value
            End Set
        End Property

        '== Constructor ===================================================
        Public Sub New()
            ' The enable flag is text and starts as "False", not as a Boolean. The strings start
            ' as "" rather than Nothing because Equals calls instance String.Equals on them, which
            ' requires a non-null value on this side.
            myEnable = "False"
            myReportAddress = ""
            myReportTime = ""
            myReportItem = New Parameter.CReportItem
        End Sub

        '== Public Methods ================================================
        Public Function Copy() As CAlert
            Dim ret As New CAlert
            With ret
                .Enable = Enable
                .ReportAddress = ReportAddress
                .ReportTime = ReportTime
                ' Strings are immutable and can be shared directly. The nested report item is
                ' taken from its own Copy method instead of being assigned by reference.
                .ReportItem = ReportItem.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' An overload for the concrete type rather than an override of Object.Equals, so it is
        ''' used only when the argument is typed CAlert. Comparisons are ordinal and case-sensitive.
        ''' objInfo must be non-null, and so must this instance's three strings.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ReportAddress.Equals(.ReportAddress) Then Return False
                If Not Me.ReportTime.Equals(.ReportTime) Then Return False
                If Not Me.ReportItem.Equals(.ReportItem) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
