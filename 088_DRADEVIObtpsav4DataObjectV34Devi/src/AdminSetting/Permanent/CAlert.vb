' Holds alert reporting settings: an enable flag stored as text, a report address, a report time
' and a nested CReportItem. Copy clones the nested item through its own Copy, so two alerts never
' share it. Equals checks the strings first and then hands off to the item's Equals.
Namespace AdminSetting.Permanent
    ''' Alert
    ''' <summary>
    ''' Alert 情報[M00055]
    ''' </summary>
    Public Class CAlert
        ''' <summary>
        ''' Held as the text "False", not as a Boolean. Equals compares it as ordinal text, so
        ''' "False" and "false" differ.
        ''' </summary>
        Private myEnable As String = "False"
        Private myReportAddress As String = ""
        Private myReportTime As String = ""
        Private myReportItem As New Parameter.CReportItem

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property ReportAddress() As String
            Get
                Return Me.myReportAddress
            End Get
            Set(ByVal value As String)
                Me.myReportAddress = value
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

        Public Sub New()
        End Sub
        Public Function Copy() As CAlert
            Dim alert As New CAlert
            With alert
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                ' Calls Copy instead of assigning the reference, so editing the clone's report
                ' item leaves the source unchanged. ReportItem must not be Nothing here.
                .ReportItem = Me.ReportItem.Copy
            End With
            Return alert
        End Function

        ''' <summary>
        ''' Needs a non-null argument and non-null members on this instance, and stops at the first
        ''' mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ReportAddress.Equals(.ReportAddress) Then
                    Return False
                End If
                If Not Me.ReportTime.Equals(.ReportTime) Then
                    Return False
                End If
                If Not Me.ReportItem.Equals(.ReportItem) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
