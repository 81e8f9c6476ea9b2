' Holds alert-report settings as strings plus a nested CReportItem, with Copy to build a separate
' instance and Equals to compare two instances field by field. Copy and Equals visit the same four
' properties. A new property must be added to both, or copies will drop it and comparisons will
' ignore it.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CAlert


#Region " Properties "

        ''' <summary>
        ''' Stored as the text "False", not as a Boolean. Equals compares it as an ordinal,
        ''' case-sensitive string, so "false" and "False" count as different values.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myReportAddress As String = ""
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal value As String)
                myReportAddress = value
            End Set
        End Property

        Private myReportTime As String = ""
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal value As String)
                myReportTime = value
            End Set
        End Property

        Private myReportItem As New CReportItem
        Public Property ReportItem() As CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal value As CReportItem)
                myReportItem = value
            End Set
        End Property
#End Region

#Region " Methods "

        ''' <summary>
        ''' copy itself
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>copy itself</remarks>
        Public Function Copy() As CAlert

            Dim objInfo As New CAlert

            'set properties
            objInfo.Enable = Me.Enable
            objInfo.ReportAddress = Me.ReportAddress
            objInfo.ReportTime = Me.ReportTime
            ' ReportItem is the only reference-type member, so the new instance gets the result of
            ' its Copy rather than the same reference. The strings above can be shared because
            ' .NET strings are immutable.
            objInfo.ReportItem = Me.ReportItem.Copy

            'return
            Return objInfo

        End Function
        ''' <summary>
        ''' judge whether calling instance has same values as passed instance
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True  : have same values
        ''' False : have different value</returns>
        ''' <remarks>judge equality of values</remarks>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean

            ' objInfo must not be Nothing. Each string on Me must be non-Nothing, because instance
            ' Equals is called on it. A Nothing on objInfo's side just gives False. The checks
            ' stop at the first difference.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ReportAddress.Equals(.ReportAddress) = False Then
                    Return False
                End If
                If Me.ReportTime.Equals(.ReportTime) = False Then
                    Return False
                End If
                If Me.ReportItem.Equals(.ReportItem) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
