' Groups the default scan, fax and send jobs, each held as its own child object created when the
' instance is made. Copy fills a new instance with each child's Copy result. Equals defers to each
' child's Equals in order and returns False at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter

Namespace Address

    ''' <summary>
    ''' デフォルトアドレス設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.Address")> _
    Public Class CDefulatAddressSetting

        ''' <summary>
        ''' Created up front so that Copy and Equals can call into it without a null check.
        ''' Assigning Nothing through the property makes both of them throw.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey

        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey

        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultFaxJob = value
            End Set
        End Property

        Private myDefaultSendJob As New CSendJobInf
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(value As CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property

#Region " Copy "
        Public Function Copy() As CDefulatAddressSetting
            Dim objNew As New CDefulatAddressSetting
            objNew.DefaultScanJob = Me.DefaultScanJob.Copy
            objNew.DefaultFaxJob = Me.DefaultFaxJob.Copy
            objNew.DefaultSendJob = Me.DefaultSendJob.Copy
            Return objNew
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' objInfo must not be Nothing. Its children are passed as arguments, so how a Nothing
        ''' child is handled rests with the child types' Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Me.DefaultScanJob.Equals(.DefaultScanJob) = False Then
                    Return False
                End If
                If Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False Then
                    Return False
                End If
                If Me.DefaultSendJob.Equals(.DefaultSendJob) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
