' Holds the send settings of an address parameter as XML-serializable data: a send group string, a
' target address type string, and three child objects for notification mode, e-mail info and
' address info. The constructor creates all three children. Copy, Equals and SetDefault each call
' the same-named method of every child, so the children must stay non-Nothing for those methods to
' work.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CSendConfiguration
        Private mySendGroup As String
        Private myNotificationMode As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CNotificationMode
        Private myEmailInfo As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CEmailInfo
        Private myTargetAddressType As String
        Private myAddressInfo As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CAddressInfo

        ''' <summary>
        ''' Values intended for SendGroup. The property accepts any string, and both the constructor
        ''' and SetDefault choose SendGroup_Scan.
        ''' </summary>
        Public Const SendGroup_Scan As String = "Scan"
        Public Const SendGroup_Fax As String = "Fax"
        Public Const SendGroup_DoNotCare As String = "DoNotCare"

        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        Public Property NotificationMode() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CNotificationMode
            Get
                Return myNotificationMode
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CNotificationMode)
                myNotificationMode = value
            End Set
        End Property

        Public Property EmailInfo() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CEmailInfo
            Get
                Return myEmailInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CEmailInfo)
                myEmailInfo = value
            End Set
        End Property

        Public Property TargetAddressType() As String
            Get
                Return myTargetAddressType
            End Get
            Set(ByVal value As String)
                myTargetAddressType = value
            End Set
        End Property

        Public Property AddressInfo() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CAddressInfo
            Get
                Return myAddressInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CAddressInfo)
                myAddressInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Fills every field so that none is Nothing. SendGroup starts as "Scan", TargetAddressType
        ''' as "Single", and each child is a new default instance.
        ''' </summary>
        Public Sub New()
            mySendGroup = SendGroup_Scan
            myNotificationMode = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CNotificationMode()
            myEmailInfo = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CEmailInfo()
            myTargetAddressType = "Single"
            myAddressInfo = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CAddressInfo()
        End Sub

        ''' <summary>
        ''' Starts from a freshly constructed instance and overwrites each field. The strings are
        ''' shared, which is harmless because .NET strings are immutable. The three children are
        ''' replaced by whatever their own Copy returns.
        ''' </summary>
        Public Function Copy() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendConfiguration
            Dim objNewInfo As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendConfiguration

            With objNewInfo
                .SendGroup = Me.SendGroup
                .NotificationMode = Me.NotificationMode.Copy()
                .EmailInfo = Me.EmailInfo.Copy()
                .TargetAddressType = Me.TargetAddressType
                .AddressInfo = Me.AddressInfo.Copy()
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compares fields in declared order and returns False at the first difference. Strings use
        ''' String.Equals, which is ordinal and case-sensitive, so "Scan" against "scan" gives
        ''' False. A Nothing argument, or a Nothing field on this instance, raises
        ''' NullReferenceException. Because it is declared Overloads, it sits beside
        ''' Object.Equals(Object) instead of replacing it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendConfiguration) As Boolean
            With objInfo
                If Not Me.SendGroup.Equals(.SendGroup) Then
                    Return False
                End If

                If Not Me.NotificationMode.Equals(.NotificationMode) Then
                    Return False
                End If

                If Not Me.EmailInfo.Equals(.EmailInfo) Then
                    Return False
                End If

                If Not Me.TargetAddressType.Equals(.TargetAddressType) Then
                    Return False
                End If

                If Not Me.AddressInfo.Equals(.AddressInfo) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets SendGroup and calls SetDefault on the existing children in place instead of
        ''' creating new ones, so any other reference to those children also sees the reset values.
        ''' </summary>
        Public Sub SetDefault()
            mySendGroup = SendGroup_Scan
            myNotificationMode.SetDefault()
            myEmailInfo.SetDefault()
            myAddressInfo.SetDefault()
        End Sub

    End Class
End Namespace
