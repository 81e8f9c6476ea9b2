' Groups the configurations of one send job (common, scan, print, send and fax) into one
' XML-serializable object. Each of the five children is created where its field is declared, so
' the empty constructor leaves none of them Nothing. Copy and Equals walk the five children in the
' same fixed order and delegate to each child's own Copy or Equals. Setting a child to Nothing
' through its setter makes both methods fail with NullReferenceException.
Namespace Address.Parameter
    ''' <summary>
    ''' CSendJobInf
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> Public Class CSendJobInf

    #Region "private member"
        ''' <summary>
        ''' Field initializers run before the constructor body, so these children exist on every new
        ''' instance, including the one Copy creates.
        ''' </summary>
        Private myJobCommonConfiguration As New CJobCommonConfiguration
        Private myScanConfiguration As New CScanConfiguration
        Private myPrintConfiguration As New CPrintConfiguration
        Private mySendConfiguration As New CSendConfiguration
        Private myFaxConfiguration As New CFaxConfiguration
    #End Region 'private member
    #Region "conts"
    #End Region 'conts
    #Region "functions of property"
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property
    #End Region 'functions of property

    #Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSendJobInf
            ' The new instance already holds default children from its field initializers. Each
            ' one is then replaced by whatever the matching child of this instance returns from
            ' Copy, so the defaults are discarded.
            Dim mySendJobInf As New CSendJobInf
            With mySendJobInf
                .JobCommonConfiguration = JobCommonConfiguration.Copy()
                .ScanConfiguration = ScanConfiguration.Copy()
                .PrintConfiguration = PrintConfiguration.Copy()
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()
            End With
            Return mySendJobInf
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSendJobInf) As Boolean
            ' Checks the children in the order common, scan, print, send, fax and returns False at
            ' the first child whose Equals reports a difference, so later children are not
            ' compared. It returns True only when all five agree. A Nothing argument raises
            ' NullReferenceException at the first member access.
            With objInfo
                If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
                    Return False
                End If
                If ScanConfiguration.Equals(.ScanConfiguration) = False Then
                    Return False
                End If
                If PrintConfiguration.Equals(.PrintConfiguration) = False Then
                    Return False
                End If
                If SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    #End Region 'functions of method
    #Region "private function"
    #End Region 'private function

    End Class 'CSendJobInf
End Namespace
