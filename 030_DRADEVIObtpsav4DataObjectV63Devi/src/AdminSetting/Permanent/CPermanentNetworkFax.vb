' Groups the permanent network fax settings into two nested objects, a report part and a settings
' part. Copy duplicates each through its own Copy, and Equals compares them in the same order,
' returning False at the first mismatch.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Network Fax の設定クラス
    ''' </summary>
    ''' <history>create</history>
    Public Class CPermanentNetworkFax

        ''' <summary>
        ''' Network Fax のレポート設定
        ''' </summary>
        ''' <history>create</history>
        Private myNetworkFaxReport As New Parameter.CNetworkFaxReport

        ''' <summary>
        ''' Network Fax のレポート設定
        ''' </summary>
        ''' <history>create</history>
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                ' Returns the held instance itself, so edits to it change this object.
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        ''' <summary>
        ''' Network Fax の設定
        ''' </summary>
        ''' <history>create</history>
        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting

        ''' <summary>
        ''' Network Fax の設定
        ''' </summary>
        ''' <history>create</history>
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>作成したオブジェクト</returns>
        ''' <history>create</history>
        Public Function Copy() As CPermanentNetworkFax
            ' The constructor's default nested objects are replaced by copies of this object's
            ' members, leaving the source untouched.
            Dim myObj As New CPermanentNetworkFax
            With myObj
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return myObj
        End Function
        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <returns>True:同じ内容、False：違う内容</returns>
        ''' <history>create</history>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing, and both nested members here must be set, since their
            ' Equals is called on them. As an Overloads, this method is chosen only when the
            ' argument is typed as CPermanentNetworkFax.
            Dim myObj As CPermanentNetworkFax = objInfo
            If Me.NetworkFaxReport.Equals(myObj.NetworkFaxReport) = False Then Return False
            If Me.NetworkFaxSetting.Equals(myObj.NetworkFaxSetting) = False Then Return False
            myObj = Nothing
            Return True
        End Function
    End Class
End Namespace
