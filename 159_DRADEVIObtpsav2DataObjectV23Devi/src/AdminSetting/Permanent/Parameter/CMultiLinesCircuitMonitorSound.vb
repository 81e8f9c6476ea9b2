' Holds one enable switch as text, with IsEnable as its Boolean view. XmlSerializer writes only
' the text form. CMultiLinesCircuitParameter creates, copies and compares one of these as its
' CircuitMonitorSound.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesCircuitMonitorSound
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

        ''' <summary>
        ''' Assigning False to the String field stores the text "False".
        ''' </summary>
        Public Sub New()
            myEnable = False
        End Sub

        Public Function Copy() As CMultiLinesCircuitMonitorSound
            Dim objInfo As New CMultiLinesCircuitMonitorSound
            With objInfo
                .Enable = Enable
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares the switch text ordinally, so "false" and "False" differ even though both read
        ''' as False through IsEnable.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitMonitorSound) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Converts with VB's String-to-Boolean rules. Text that is neither a Boolean word nor a
        ''' number raises InvalidCastException.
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
