' Holds alert-report settings for XML serialization: an enable flag kept as Boolean text, a report
' address and time, and a nested CReportItem. Copy duplicates the strings and takes ReportItem
' through its own Copy. Equals checks the three strings in order before handing ReportItem to
' CReportItem's Equals.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Alert設定
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> Public Class CAlert
        Inherits System.Object

        ' From DoCIAssistPermanentAlert
        Private myEnable As String = "False"                           ' As System.Boolean
        Private myReportAddress As String = String.Empty               ' As System.String
        Private myReportTime As String = String.Empty                  ' As System.String
        ''' <summary>
        ''' Created eagerly because Copy and Equals call into it; if Nothing is assigned through
        ''' ReportItem, both throw.
        ''' </summary>
        Private myReportItem As New Parameter.CReportItem

        ''' <summary>
        ''' Kept as text with the default "False"; this class offers no Boolean view, so callers
        ''' convert or compare the string themselves.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property ReportAddress() As String
            Get
                Return Me.myReportAddress
            End Get
            Set(ByVal Value As String)
                Me.myReportAddress = Value
            End Set
        End Property

        Public Property ReportTime() As String
            Get
                Return Me.myReportTime
            End Get
            Set(ByVal Value As String)
                Me.myReportTime = Value
            End Set
        End Property

        Public Property ReportItem() As Parameter.CReportItem
            Get
                Return Me.myReportItem
            End Get
            Set(ByVal Value As Parameter.CReportItem)
                Me.myReportItem = Value
            End Set
        End Property

        Public Function Copy() As CAlert
            Dim objInfo As CAlert = New CAlert
            With objInfo
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                .ReportItem = Me.ReportItem.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares as text, so Enable "False" against "false" returns False; objInfo must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
            With objInfo
                ' From DoCIAssistPermanentAlert
                If (Me.Enable.Equals(.Enable) = False) Then Return False
                If (Me.ReportAddress.Equals(.ReportAddress) = False) Then Return False
                If (Me.ReportTime.Equals(.ReportTime) = False) Then Return False
                If (Me.ReportItem.Equals(.ReportItem) = False) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
