' Holds one alert-report setting as three strings and a nested Parameter.CReportItem, with Copy
' for duplication and Equals for comparison. Both walk the same four fields in the same order and
' expect every field, and the argument to Equals, to be non-Nothing.
Namespace AdminSetting.Permanent
    Public Class CAlert

        ''' <summary>Alert Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>Alert Enable</summary>
        Public Property Enable() As String
            Get
                ' Enable keeps a boolean as text and defaults to the string False; Equals compares
                ' that text ordinally, so True and true count as different values.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Report Email Address</summary>
        Private myReportAddress As String = ""
        ''' <summary>Report Email Address</summary>
        Public Property ReportAddress() As String
            Get
                Return Me.myReportAddress
            End Get
            Set(ByVal value As String)
                Me.myReportAddress = value
            End Set
        End Property

        ''' <summary>Send Report Time</summary>
        Private myReportTime As String = ""
        ''' <summary>Send Report Time</summary>
        Public Property ReportTime() As String
            Get
                Return Me.myReportTime
            End Get
            Set(ByVal value As String)
                Me.myReportTime = value
            End Set
        End Property

        ''' <summary>Report Item</summary>
        Private myReportItem As New Parameter.CReportItem
        ''' <summary>Report Item</summary>
        Public Property ReportItem() As Parameter.CReportItem
            Get
                Return Me.myReportItem
            End Get
            Set(ByVal value As Parameter.CReportItem)
                Me.myReportItem = value
            End Set
        End Property

        ''' <summary>
        ''' Copy Object
        ''' </summary>
        Public Function Copy() As CAlert

            ' Strings are immutable, so assigning them shares nothing that could change; only the
            ' report item goes through its own Copy instead of having the same instance assigned.
            Dim objDataObject As New CAlert
            With objDataObject
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime

                .ReportItem = Me.ReportItem.Copy()
            End With
            Return objDataObject
        End Function

        ''' <summary>
        ''' Compare Object
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAlert) As Boolean
            ' String Equals here is ordinal and case-sensitive, so an empty ReportTime and one
            ' holding a space differ; the first differing field returns False without checking the
            ' rest.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ReportAddress.Equals(.ReportAddress) = False Then Return False
                If Me.ReportTime.Equals(.ReportTime) = False Then Return False

                If Me.ReportItem.Equals(.ReportItem) = False Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
