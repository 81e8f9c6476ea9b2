' Holds a set of per-event notification values as eleven strings, all starting empty; CTargetIp
' and CTargetIpx each own one. No setter validates its value, so whatever text a caller or the XML
' supplies is stored as is. Copy creates a new instance and assigns every field across. Equals
' compares the same eleven fields in declaration order and returns at the first difference. Both
' methods list the fields by hand, so a new field must be added to each of them, or Copy will drop
' it and Equals will ignore it.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> Public Class CTargetIpxNotifySetting
        Inherits System.Object

        ' From DoCIAssistNetworkTargetIP
        Private myServiceCall As String = String.Empty             ' As System.String
        ''' <summary>
        ''' Each field starts as String.Empty rather than Nothing so Equals can call String.Equals
        ''' on a fresh instance. Setting a property to Nothing gives up that guarantee.
        ''' </summary>
        Private myJam As String = String.Empty                     ' As System.String
        Private mySupplyPaper As String = String.Empty             ' As System.String
        Private mySupplyToner As String = String.Empty             ' As System.String
        Private myPmCall As String = String.Empty                  ' As System.String
        Private myJobEnd As String = String.Empty                  ' As System.String
        Private mySupplyStaple As String = String.Empty            ' As System.String
        Private myFinisherOver As String = String.Empty            ' As System.String
        Private myPunchDustRemove As String = String.Empty         ' As System.String
        Private myColdStart As String = String.Empty               ' As System.String
        ''' <summary>
        ''' The odd spelling is part of the public property name below, and that name is what
        ''' appears in the XML.
        ''' </summary>
        Private myAuthenticationfailuer As String = String.Empty   ' As System.String

        ''' <summary>
        ''' XmlSerializer writes each public read/write property under its own name. Renaming any
        ''' property here changes its element name, and elements written earlier would no longer map
        ''' to it.
        ''' </summary>
        Public Property ServiceCall() As String
            Get
                Return Me.myServiceCall
            End Get
            Set(ByVal Value As String)
                Me.myServiceCall = Value
            End Set
        End Property

        Public Property Jam() As String
            Get
                Return Me.myJam
            End Get
            Set(ByVal Value As String)
                Me.myJam = Value
            End Set
        End Property

        Public Property SupplyPaper() As String
            Get
                Return Me.mySupplyPaper
            End Get
            Set(ByVal Value As String)
                Me.mySupplyPaper = Value
            End Set
        End Property

        Public Property SupplyToner() As String
            Get
                Return Me.mySupplyToner
            End Get
            Set(ByVal Value As String)
                Me.mySupplyToner = Value
            End Set
        End Property

        Public Property PmCall() As String
            Get
                Return Me.myPmCall
            End Get
            Set(ByVal Value As String)
                Me.myPmCall = Value
            End Set
        End Property

        Public Property JobEnd() As String
            Get
                Return Me.myJobEnd
            End Get
            Set(ByVal Value As String)
                Me.myJobEnd = Value
            End Set
        End Property

        Public Property SupplyStaple() As String
            Get
                Return Me.mySupplyStaple
            End Get
            Set(ByVal Value As String)
                Me.mySupplyStaple = Value
            End Set
        End Property

        Public Property FinisherOver() As String
            Get
                Return Me.myFinisherOver
            End Get
            Set(ByVal Value As String)
                Me.myFinisherOver = Value
            End Set
        End Property

        Public Property PunchDustRemove() As String
            Get
                Return Me.myPunchDustRemove
            End Get
            Set(ByVal Value As String)
                Me.myPunchDustRemove = Value
            End Set
        End Property

        Public Property ColdStart() As String
            Get
                Return Me.myColdStart
            End Get
            Set(ByVal Value As String)
                Me.myColdStart = Value
            End Set
        End Property

        Public Property Authenticationfailuer() As String
            Get
                Return Me.myAuthenticationfailuer
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationfailuer = Value
            End Set
        End Property

        ''' <summary>
        ''' Every field is a string, so assigning them one by one gives a copy that shares nothing
        ''' mutable with this instance.
        ''' </summary>
        Public Function Copy() As CTargetIpxNotifySetting
            Dim objInfo As CTargetIpxNotifySetting = New CTargetIpxNotifySetting
            With objInfo
                .ServiceCall = Me.ServiceCall
                .Jam = Me.Jam
                .SupplyPaper = Me.SupplyPaper
                .SupplyToner = Me.SupplyToner
                .PmCall = Me.PmCall
                .JobEnd = Me.JobEnd
                .SupplyStaple = Me.SupplyStaple
                .FinisherOver = Me.FinisherOver
                .PunchDustRemove = Me.PunchDustRemove
                .ColdStart = Me.ColdStart
                ' This is the last of the eleven assignments; a field left off this list stays
                ' empty in the copy.
                .Authenticationfailuer = Me.Authenticationfailuer
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Precondition: objInfo and all of both instances' strings must be non-Nothing. The check
        ''' is ordinal and case-sensitive, so ServiceCall "On" against "on" returns False at the
        ''' first test.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpxNotifySetting) As Boolean
            With objInfo
                ' From DoCIAssistNetworkTargetIP
                If (Me.ServiceCall.Equals(.ServiceCall) = False) Then Return False
                If (Me.Jam.Equals(.Jam) = False) Then Return False
                If (Me.SupplyPaper.Equals(.SupplyPaper) = False) Then Return False
                If (Me.SupplyToner.Equals(.SupplyToner) = False) Then Return False
                If (Me.PmCall.Equals(.PmCall) = False) Then Return False
                If (Me.JobEnd.Equals(.JobEnd) = False) Then Return False
                If (Me.SupplyStaple.Equals(.SupplyStaple) = False) Then Return False
                If (Me.FinisherOver.Equals(.FinisherOver) = False) Then Return False
                If (Me.PunchDustRemove.Equals(.PunchDustRemove) = False) Then Return False
                If (Me.ColdStart.Equals(.ColdStart) = False) Then Return False
                ' Last field checked. A field added to the class but not listed here is ignored by
                ' the comparison.
                If (Me.Authenticationfailuer.Equals(.Authenticationfailuer) = False) Then Return False
            End With

            ' Reached only when all eleven strings match exactly.
            Return True
        End Function

    End Class
End Namespace
