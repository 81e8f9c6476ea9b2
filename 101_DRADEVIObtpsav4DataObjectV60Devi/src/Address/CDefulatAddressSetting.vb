' Groups the default scan job, default fax job and default send job. Copy builds a new instance
' from each member's own Copy, and Equals asks each member's Equals in the order scan, fax, send,
' returning False at the first difference.
Namespace Address

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV60.Device.Address")> _
    Public Class CDefulatAddressSetting

#Region "Member"
        ''' <summary>
        ''' All three members are created with the object, so Copy and Equals work on a fresh
        ''' instance; giving a setter Nothing makes those calls throw, since they dereference each
        ''' member.
        ''' </summary>
        Private myDefaultScanJob As CProgramKey = New CProgramKey()
        Private myDefaultFaxJob As CProgramKey = New CProgramKey()
        Private myDefaultSendJob As Parameter.CSendJobInf = New Parameter.CSendJobInf()
#End Region

#Region "Properties"
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Public Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property


#End Region

#Region "初期化、複製・一致比較"
        Public Function Copy() As CDefulatAddressSetting

            Dim ObjCopy As New CDefulatAddressSetting

            '---データのコピー
            With ObjCopy
                ' The copy receives whatever each member's Copy returns, not the member object
                ' itself.
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With

            Copy = ObjCopy
            ObjCopy = Nothing

        End Function

        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

            ' objInfo must not be Nothing, because its members are read through the With block.
            With objInfo
                If (DefaultScanJob.Equals(.DefaultScanJob) = False) Then Return False
                If (DefaultFaxJob.Equals(.DefaultFaxJob) = False) Then Return False
                If (DefaultSendJob.Equals(.DefaultSendJob) = False) Then Return False
            End With
            '---すべて等しい場合---
            Return True

        End Function

#End Region

    End Class

End Namespace
