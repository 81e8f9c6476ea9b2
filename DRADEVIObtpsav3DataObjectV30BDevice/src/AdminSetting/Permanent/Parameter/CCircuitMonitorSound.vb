Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Enable reaches XML as text. IsEnable is XmlIgnore and converts that same field.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCircuitMonitorSound
        Private myEnable As String = "False"
        ''' <summary>
        ''' This property get/set Enable.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myVolume As String = ""
        ''' <summary>
        ''' This property get/set Volume.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Volume() As String
            Get
                Return myVolume
            End Get
            Set(ByVal Value As String)
                myVolume = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool needs convertible text such as "True" or "False". Text like "" or "abc"
                ' throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which reads back unchanged through
                ' CBool.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CCircuitMonitorSound without recording setting information.
        '''          It returns an instance of CCircuitMonitorSound with saving setting information.
        ''' </summary>
        ''' <returns>CCircuitMonitorSound class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitMonitorSound
            Dim objInfo As New CCircuitMonitorSound
            With objInfo
                ' Both members are strings, so plain assignment copies them fully.
                .Enable = Me.Enable
                .Volume = Me.Volume
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CCircuitMonitorSound and its members with another instanceof class CCircuitMonitorSound.
        ''' </summary>
        ''' <param name="objInfo">CCircuitMonitorSound class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean
            ' objInfo, Enable and Volume must be non-Nothing. Enable is compared as text, so
            ' "True" and "true" differ here, though IsEnable reads both as True.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.Volume.Equals(.Volume) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
