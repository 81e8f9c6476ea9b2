Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Permanent network fax DataObjectV55.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	[Administrator]	4/26/2005 10:13:31	Created
    ''' </history>
    Public Class CPermanentNetworkFax
#Region "Member"

        ''' <summary>
        ''' Fields have no initializers; New creates both objects. Copy and Equals dereference them,
        ''' so neither property may be set to Nothing.
        ''' </summary>
        Private myNetworkFaxReport As Parameter.CNetworkFaxReport

        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

#End Region

#Region "Property"

        ''' <summary>
        ''' Gets or sets NetworkFaxReport
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets NetworkFaxSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

#End Region

#Region "Method"


        ''' <summary>
        ''' New
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myNetworkFaxReport = New Parameter.CNetworkFaxReport

            Me.myNetworkFaxSetting = New Parameter.CNetworkFaxSetting
        End Sub


        ''' <summary>
        ''' copy previous values to new area
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Function Copy() As CPermanentNetworkFax
            ' The objects New creates here are replaced by copies of this instance's report and
            ' setting, so the clone shares neither reference.
            Dim objInfo As New CPermanentNetworkFax

            With objInfo
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' compare all properties with the previous ones
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

            ' Returns False at the first difference. objInfo must not be Nothing.
            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then
                    Return False
                End If

                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
