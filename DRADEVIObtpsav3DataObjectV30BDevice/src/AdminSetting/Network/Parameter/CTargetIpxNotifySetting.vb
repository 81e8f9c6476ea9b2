' Holds eleven per-event notification values as strings, one per device event such as service
' calls, jams, supplies and cold start. CTargetIp and CTargetIpx both use it. Each value is stored
' exactly as given, and neither Copy nor Equals interprets it. Both methods list all eleven
' properties by hand, so a new event needs a field, a property, a line in Copy and a check in
' Equals. Otherwise copies drop the new value and comparisons miss changes to it.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CTargetIpxNotifySetting

        ''' <summary>
        ''' Every field starts as an empty string, not Nothing, because Equals calls String.Equals
        ''' on each one. As a result, two default-constructed instances compare equal. XmlSerializer
        ''' creates objects through the parameterless constructor, so an element missing from the
        ''' XML leaves its field empty.
        ''' </summary>
        Private myServiceCall As String = ""
        Private myJam As String = ""
        Private mySupplyPaper As String = ""
        Private mySupplyToner As String = ""
        Private myPmCall As String = ""
        Private myJobEnd As String = ""
        Private mySupplyStaple As String = ""
        Private myFinisherOver As String = ""
        Private myPunchDustRemove As String = ""
        Private myColdStart As String = ""
        ''' <summary>
        ''' XmlSerializer names the element after the public property, so the stored XML depends on
        ''' the exact spelling of Authenticationfailuer. Renaming the property would change the
        ''' element name.
        ''' </summary>
        Private myAuthenticationfailuer As String = ""

        Public Property ServiceCall() As String
            Get
                Return myServiceCall
            End Get
            Set(ByVal Value As String)
                myServiceCall = Value
            End Set
        End Property

        Public Property Jam() As String
            Get
                Return myJam
            End Get
            Set(ByVal Value As String)
                myJam = Value
            End Set
        End Property

        Public Property SupplyPaper() As String
            Get
                Return mySupplyPaper
            End Get
            Set(ByVal Value As String)
                mySupplyPaper = Value
            End Set
        End Property

        Public Property SupplyToner() As String
            Get
                Return mySupplyToner
            End Get
            Set(ByVal Value As String)
                mySupplyToner = Value
            End Set
        End Property

        Public Property PmCall() As String
            Get
                Return myPmCall
            End Get
            Set(ByVal Value As String)
                myPmCall = Value
            End Set
        End Property

        Public Property JobEnd() As String
            Get
                Return myJobEnd
            End Get
            Set(ByVal Value As String)
                myJobEnd = Value
            End Set
        End Property

        Public Property SupplyStaple() As String
            Get
                Return mySupplyStaple
            End Get
            Set(ByVal Value As String)
                mySupplyStaple = Value
            End Set
        End Property

        Public Property FinisherOver() As String
            Get
                Return myFinisherOver
            End Get
            Set(ByVal Value As String)
                myFinisherOver = Value
            End Set
        End Property

        Public Property PunchDustRemove() As String
            Get
                Return myPunchDustRemove
            End Get
            Set(ByVal Value As String)
                myPunchDustRemove = Value
            End Set
        End Property

        Public Property ColdStart() As String
            Get
                Return myColdStart
            End Get
            Set(ByVal Value As String)
                myColdStart = Value
            End Set
        End Property

        Public Property Authenticationfailuer() As String
            Get
                Return myAuthenticationfailuer
            End Get
            Set(ByVal Value As String)
                myAuthenticationfailuer = Value
            End Set
        End Property

        Public Function Copy() As CTargetIpxNotifySetting
            Dim stObj As New CTargetIpxNotifySetting
            With stObj
                ' Every value is a string, so plain assignment shares immutable text, and changes
                ' to the copy never reach this instance.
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
                .Authenticationfailuer = Me.Authenticationfailuer
            End With
            ' Assigning to the function name sets the return value, the same as Return stObj.
            Copy = stObj
        End Function

        ''' <summary>
        ''' Compares the eleven values ordinally and case-sensitively, stopping at the first
        ''' difference, so "On" and "on" count as different. objInfo must not be Nothing. A Nothing
        ''' field on this side throws NullReferenceException. A Nothing field on the other side
        ''' gives False, because "".Equals(Nothing) is False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpxNotifySetting) As Boolean
            With objInfo
                If Me.ServiceCall.Equals(.ServiceCall) = False Then
                    Return False
                End If
                If Me.Jam.Equals(.Jam) = False Then
                    Return False
                End If
                If Me.SupplyPaper.Equals(.SupplyPaper) = False Then
                    Return False
                End If
                If Me.SupplyToner.Equals(.SupplyToner) = False Then
                    Return False
                End If
                If Me.PmCall.Equals(.PmCall) = False Then
                    Return False
                End If
                If Me.JobEnd.Equals(.JobEnd) = False Then
                    Return False
                End If
                If Me.SupplyStaple.Equals(.SupplyStaple) = False Then
                    Return False
                End If
                If Me.FinisherOver.Equals(.FinisherOver) = False Then
                    Return False
                End If
                If Me.PunchDustRemove.Equals(.PunchDustRemove) = False Then
                    Return False
                End If
                If Me.ColdStart.Equals(.ColdStart) = False Then
                    Return False
                End If
                If Me.Authenticationfailuer.Equals(.Authenticationfailuer) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
