Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' An acquisition information class of default address set information.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CDefulatAddressSetting

        Private myDefaultScanJob As CProgramKey
        Private myDefaultFaxJob As CProgramKey
        Private myDefaultSendJob As CSendJobInf

        ''' <summary>
        ''' Processes the default typical job information about Scan or Fax
        ''' </summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return Me.myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                Me.myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the default fax job, kept separately from the default scan job.
        ''' </summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return Me.myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                Me.myDefaultFaxJob = Value
            End Set
        End Property

        ''' <summary>
        ''' This process treats the data of the kind that defaults information about the image transmission
        ''' </summary>
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return Me.myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                Me.myDefaultSendJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Init to each value of member
        ''' </summary>
        Public Sub New()
            ' All three members are created here because Copy and Equals call into them without
            ' checking for Nothing.
            Me.myDefaultScanJob = New CProgramKey
            Me.myDefaultFaxJob = New CProgramKey
            Me.myDefaultSendJob = New CSendJobInf
        End Sub

        ''' <summary>
        ''' Copy each value to new object.
        ''' </summary>
        ''' <returns>New Object with each copied value.</returns>
        Public Function Copy() As CDefulatAddressSetting

            Dim myDefulatAddressSetting As New CDefulatAddressSetting

            With myDefulatAddressSetting
                ' Each job is copied through its own Copy, so the new object shares no job objects
                ' with this one.
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With

            Return myDefulatAddressSetting
        End Function

        ''' <summary>
        ''' To determine whether a concerned object has the same value of argument's.
        ''' </summary>
        ''' <param name="objInfo">Object comparing</param>
        ''' <returns>True:Has the same value.False:Not equal.</returns>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

            ' objInfo must not be Nothing. The jobs are compared in turn, each by its own Equals,
            ' and the first difference returns False.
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

    End Class
End Namespace
