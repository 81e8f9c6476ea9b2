Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Network fax settings hold two parameter objects, both created along with the instance, so a
    ''' new instance starts with neither one set to Nothing.
    ''' </summary>
    Public Class CPermanentNetworkFax

        ''' <summary>
        ''' network fax report parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myNetworkFaxReport As New Parameter.CNetworkFaxReport

        ''' <summary>
        ''' network fax setting parameter object
        ''' </summary>
        ''' <remarks></remarks>
        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting

        ''' <summary>
        ''' Gets and sets the network fax report parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return Me.myNetworkFaxReport
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                ' The setter accepts Nothing. Copy and Equals call members on this object and
                ' would then throw NullReferenceException.
                Me.myNetworkFaxReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets and sets the network fax setting parameter object
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                Me.myNetworkFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' New.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '   do nothing.
        End Sub

        ''' <summary>
        ''' Copy the value
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentNetworkFax
            ' Both parts are duplicated through their own Copy, and this object is left unchanged.
            Dim objDest As New CPermanentNetworkFax
            With objDest
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return objDest
        End Function

        ''' <summary>
        ''' Compare with
        ''' </summary>
        ''' <param name="objInfo">comparison data</param>
        ''' <returns>equal or not</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing. The report is checked first, and the setting is checked
            ' only when the reports are equal.
            With objInfo
                '   network fax report
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then
                    Return False
                End If
                '   network fax setting
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
            End With
            ' Reached only when both the report and the setting match.
            Return True
        End Function

    End Class
End Namespace
