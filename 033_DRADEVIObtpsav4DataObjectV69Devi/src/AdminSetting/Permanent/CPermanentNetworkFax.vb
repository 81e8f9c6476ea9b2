' Pairs the network fax report and setting objects. The constructor creates both, Copy duplicates
' each through its own Copy, and Equals compares them in turn.
Namespace AdminSetting.Permanent

    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

        Public Sub New()
            myNetworkFaxReport = New Parameter.CNetworkFaxReport
            myNetworkFaxSetting = New Parameter.CNetworkFaxSetting

        End Sub

        ''' <summary>
        ''' Both nested objects must be non-Nothing; a property set to Nothing makes its Copy call
        ''' throw.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            Dim objInfo As CPermanentNetworkFax
            objInfo = New CPermanentNetworkFax
            With objInfo
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns True only when both nested objects report equal. It stops at the report if that
        ''' differs. Passing Nothing throws when the first member is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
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


    End Class

End Namespace
