' Groups three default job settings: the default scan and fax jobs as CProgramKey values and a
' default send job as CSendJobInf. Each field is created with New, so Copy and Equals can call the
' child's Copy and Equals without null checks. Copy builds the result from each child's Copy and
' Equals delegates to each child's Equals. The result is only as deep as those child methods.
Namespace Address
    ''' <summary>リターンピックアップ設定オブジェクト</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Address")> _
    Public Class CDefulatAddressSetting
        ''' <summary>デフォルト送信ジョブ</summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return (myDefaultScanJob)
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with New so that Copy and Equals can call into it even if no setter was used;
        ''' assigning Nothing through the property would make them throw.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey
        ''' <summary>デフォルト送信FAXジョブ</summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return (myDefaultFaxJob)
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey
        ''' <summary>デフォルト送信ジョブ</summary>
        Public Property DefaultSendJob() As Address.Parameter.CSendJobInf
            Get
                Return (myDefaultSendJob)
            End Get
            Set(ByVal Value As Address.Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

        Private myDefaultSendJob As New Address.Parameter.CSendJobInf
        ''' <summary>ディープコピー（Equals(this.Copy())は必ずTrueとなる）</summary>
        ''' <returns></returns>
        Public Function Copy() As CDefulatAddressSetting
            ' Each child object is replaced by its own Copy, so changing a child of the result
            ' does not reach this instance.
            Dim result As New CDefulatAddressSetting
            With result
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return (result)
        End Function
        ''' <summary>内容が等しいか？（暗黙ではこれを用いてください）</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' The three children are checked in order and the first mismatch returns False; a null
            ' objInfo throws.
            With objInfo
                If Me.DefaultScanJob.Equals(.DefaultScanJob) = False Then
                    Return (False)
                End If
                If Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False Then
                    Return (False)
                End If
                If Me.DefaultSendJob.Equals(.DefaultSendJob) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

End Namespace
