' Describes a lunch-time window as an enable flag kept as text, plus on and off times held in
' CCommonTimeAccessValue objects. Enable is the form XmlSerializer writes. The XmlIgnore property
' IsEnable reads and writes the same field as a Boolean, so both views share one store. Copy and
' Equals walk the three members in the same order and hand the two time objects to their own Copy
' and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLunchTime
        '      <xs:element minOccurs="1" name="Enable" type="xs:boolean" />
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="OnTime">
        Private myOnTime As CCommonTimeAccessValue
        Public Property OnTime() As CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOnTime = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="OffTime">
        Private myOffTime As CCommonTimeAccessValue
        Public Property OffTime() As CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOffTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts disabled as the text "False", which IsEnable converts to False. Both time objects
        ''' are created here so that Copy and Equals can call into them on a new instance.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myOnTime = New CCommonTimeAccessValue
            myOffTime = New CCommonTimeAccessValue
        End Sub

        ''' <summary>
        ''' OnTime and OffTime go through their own Copy method rather than being assigned the same
        ''' references.
        ''' </summary>
        Public Function Copy() As CLunchTime
            Dim objInfo As New CLunchTime
            With objInfo
                .Enable = Enable
                .OnTime = OnTime.Copy
                .OffTime = OffTime.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Enable is compared as text, so "True" and "true" count as different. The time objects
        ''' are compared by their own Equals, and the first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLunchTime) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not OnTime.Equals(.OnTime) Then
                    Return False
                End If
                If Not OffTime.Equals(.OffTime) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Implicit conversion turns the stored text into a Boolean when read, and stores True or
        ''' False as "True" or "False" when written; setting IsEnable = True makes Enable read
        ''' "True". Reading needs text that converts to Boolean, such as "True", "False" or a
        ''' number.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
    End Class
End Namespace
