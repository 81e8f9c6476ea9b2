' Defines three small settings holders for the address area: CAddressConfiguration and
' CCopyConfiguration hold string flags and limits, and CDefulatAddressSetting holds default scan,
' fax and send job objects. Each class pairs a Copy that builds a fresh instance with an Equals
' that compares members in a fixed order and stops at the first difference. The string classes
' rely on their fields starting as "" so that Equals can call String.Equals on them. The job
' holder delegates both copying and comparing to its member objects.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' ì°êêæê›íËèÓïÒÇï€éùÇ∑ÇÈÉNÉâÉXÅB
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.Address")> _
    Public Class CAddressConfiguration
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Private mySupport As String = ""
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Private myMaxValue As String = ""
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Private myUserEdit As String = ""

        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Public Property Support() As String
            Get
                Support = mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Public Property MaxValue() As String
            Get
                MaxValue = myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Public Property UserEdit() As String
            Get
                UserEdit = myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^ÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉCÉìÉXÉ^ÉìÉXÅB</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAddressConfiguration
            ' Strings are immutable, so assigning them into the new instance gives a copy that
            ' changes independently when either side's properties are reassigned.
            Dim buf As New CAddressConfiguration
            With buf
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Copy = buf
        End Function

        ''' <summary>
        ''' îÒîpé~ÉÅÉ\ÉbÉhÅB
        ''' Ç∑Ç◊ÇƒÇÃÉÅÉìÉoÇîÒîpé~ÇONÇ∆Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>YESÇ»ÇÁTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' objInfo must be non-null because its members are read inside the With block. This
            ' instance's properties must also be non-null, since Equals is called on them; setting
            ' one to Nothing makes the comparison throw. Comparison is ordinal and case-sensitive,
            ' so "On" and "on" differ.
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
                If Not Me.UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' ÉRÉsÅ[ê›íËèÓïÒÇï€éùÇ∑ÇÈÉNÉâÉXÅB
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.Address")> _
    Public Class CCopyConfiguration
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Private mySupport As String = ""
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Private myMaxValue As String = ""

        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Public Property Support() As String
            Get
                Support = mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        ''' <summary>ï€éùÇ∑ÇÈèÓïÒÇÃéÊìæÅEê›íËÇèÓïÒÉZÉbÉgÇ∑ÇÈ</summary>
        Public Property MaxValue() As String
            Get
                MaxValue = myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^ÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉCÉìÉXÉ^ÉìÉXÅB</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyConfiguration
            ' Same pattern as CAddressConfiguration.Copy, with only Support and MaxValue to carry
            ' over.
            Dim buf As New CCopyConfiguration
            With buf
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Copy = buf
        End Function

        ''' <summary>
        ''' îÒîpé~ÉÅÉ\ÉbÉhÅB
        ''' Ç∑Ç◊ÇƒÇÃÉÅÉìÉoÇîÒîpé~ÇONÇ∆Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>YESÇ»ÇÁTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' Same preconditions as CAddressConfiguration.Equals: objInfo and both properties on
            ' this side must be non-null.
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' ÉfÉBÉtÉHÉãÉgëóêMêÊÉvÉçÉpÉeÉBê›íËÇï€éùÇ∑ÇÈÉNÉâÉXÅB
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.Address")> _
    Public Class CDefulatAddressSetting

        ''' <summary>
        ''' The three job fields start as new instances, so the getters return an object unless a
        ''' setter has assigned Nothing.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey
        Private myDefaultFaxJob As New CProgramKey
        Private myDefaultSendJob As New CSendJobInf


        ''' <summary>ÉfÉBÉtÉHÉãÉgÉXÉLÉÉÉìÉvÉçÉOÉâÉÄèÓïÒÇï€éùÇ∑ÇÈ</summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                ' The getter hands out the held instance itself, so callers that change it change
                ' this setting's state.
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>ÉfÉBÉtÉHÉãÉgÇeÇ`ÇwÉvÉçÉOÉâÉÄèÓïÒÇï€éùÇ∑ÇÈ</summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        ''' <summary>ÉfÉBÉtÉHÉãÉgëóêMêÊÉvÉçÉOÉâÉÄèÓïÒÇï€éùÇ∑ÇÈ</summary>
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^ÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉCÉìÉXÉ^ÉìÉXÅB</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDefulatAddressSetting
            ' Each member comes from that member's own Copy rather than the held reference. A
            ' property set to Nothing makes this throw.
            Dim buf As New CDefulatAddressSetting
            With buf
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With
            Copy = buf
        End Function

        ''' <summary>
        ''' îÒîpé~ÉÅÉ\ÉbÉhÅB
        ''' Ç∑Ç◊ÇƒÇÃÉÅÉìÉoÇîÒîpé~ÇONÇ∆Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>YESÇ»ÇÁTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' Compares scan, then fax, then send job through each member's own Equals. It returns
            ' False at the first mismatch and requires objInfo to be non-null.
            With objInfo
                If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
