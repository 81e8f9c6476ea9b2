' Holds the permanent network fax settings as two nested parameter objects, a report part and a
' setting part, each created on construction. Copy and Equals both delegate to those objects' own
' Copy and Equals methods.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Permanent/NetworkFaxクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPermanentNetworkFax
        ''' <summary>
        ''' ネットワークファックスレポート
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxReport As New Parameter.CNetworkFaxReport

        ''' <summary>
        ''' ネットワークファックス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting As New Parameter.CNetworkFaxSetting

        ''' <summary>
        '''  CPermanentNetworkFaxのコピー
        ''' </summary>
        ''' <returns>CPermanentNetworkFaxクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentNetworkFax

            ' Both members are replaced with their own Copy results, so neither may be Nothing on
            ' Me.
            Dim objInfo As New CPermanentNetworkFax

            objInfo.NetworkFaxReport = Me.NetworkFaxReport.Copy
            objInfo.NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            Return objInfo

        End Function

        ''' <summary>
        ''' Objectの内容を比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentNetworkFaxクラス</param>
        ''' <returns>True：一致　、False：不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

            ' objInfo must not be Nothing. The report part is checked first, and a mismatch there
            ' returns False without comparing the settings.
            Dim objTest As CPermanentNetworkFax = objInfo
            Do
                If Me.NetworkFaxReport.Equals(objTest.NetworkFaxReport) = False Then
                    Return False
                End If

                If Me.NetworkFaxSetting.Equals(objTest.NetworkFaxSetting) = False Then
                    Return False
                End If

                objTest = Nothing

                Return True
            Loop While False
            Return False

        End Function


    End Class


End Namespace
