Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Fax line parameters. Boolean settings are stored as "True"/"False" text. Each Is… property
    ''' is XmlIgnore and shares its backing field with a string twin, so only the string form
    ''' reaches XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCircuitParameter

        ''' <summary>
        ''' Constant - Pb
        ''' </summary>
        Public Const DialType_Pb As String = "Pb"

        ''' <summary>
        ''' Constant - Pps10
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DialType_Pps10 As String = "Pps10"

        ''' <summary>
        ''' Constant - Pps20
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DialType_Pps20 As String = "Pps20"

        ''' <summary>
        ''' Constant - Auto
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveType_Auto As String = "Auto"

        ''' <summary>
        ''' Constant - Manual
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveType_Manual As String = "Manual"

        ''' <summary>
        ''' This property get/set DialType.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myDialType As String = DialType_Pb

        ''' <summary>
        ''' Defaults to DialType_Pb. The setter accepts any string, including texts that match none
        ''' of the DialType_ constants.
        ''' </summary>
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal value As String)
                myDialType = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set ReceiveType.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myReceiveType As String = ReceiveType_Auto

        ''' <summary>
        ''' Defaults to ReceiveType_Auto. The value is not checked against the ReceiveType_
        ''' constants.
        ''' </summary>
        Public Property ReceiveType() As String
            Get
                Return myReceiveType
            End Get
            Set(ByVal value As String)
                myReceiveType = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set NumberOfReceive.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNumberOfReceive As String = ""

        ''' <summary>
        ''' NumberOfReceive, NumberOfReDial and IntervalOfReDial are free text that defaults to "".
        ''' No numeric form or range is enforced here.
        ''' </summary>
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal value As String)
                myNumberOfReceive = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set NumberOfReDial.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNumberOfReDial As String = ""

        Public Property NumberOfReDial() As String
            Get
                Return myNumberOfReDial
            End Get
            Set(ByVal value As String)
                myNumberOfReDial = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set IntervalOfReDial.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myIntervalOfReDial As String = ""

        Public Property IntervalOfReDial() As String
            Get
                Return myIntervalOfReDial
            End Get
            Set(ByVal value As String)
                myIntervalOfReDial = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set AutoCircuitChange.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myAutoCircuitChange As String = CStr(False)

        <XmlIgnore()> _
        Public Property IsAutoCircuitChange() As Boolean
            Get
                ' Throws InvalidCastException when AutoCircuitChange holds text CBool cannot
                ' convert, for example "" or "Yes".
                Return CBool(myAutoCircuitChange)
            End Get
            Set(ByVal value As Boolean)
                myAutoCircuitChange = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Uses the same field as IsAutoCircuitChange. Assigning "True" here makes
        ''' IsAutoCircuitChange return True.
        ''' </summary>
        Public Property AutoCircuitChange() As String
            Get
                Return myAutoCircuitChange
            End Get
            Set(ByVal value As String)
                myAutoCircuitChange = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set OuterTelephone.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myOuterTelephone As New COuterTelephone

        ''' <summary>
        ''' Starts as a new instance, so Copy and Equals can call into it on a default object.
        ''' </summary>
        Public Property OuterTelephone() As COuterTelephone
            Get
                Return myOuterTelephone
            End Get
            Set(ByVal value As COuterTelephone)
                myOuterTelephone = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set AnsweringDevice.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myAnsweringDevice As String = CStr(False)

        <XmlIgnore()> _
        Public Property IsAnsweringDevice() As Boolean
            Get
                ' The same rule as IsAutoCircuitChange applies: the AnsweringDevice text must be
                ' convertible by CBool, or this throws.
                Return CBool(myAnsweringDevice)
            End Get
            Set(ByVal value As Boolean)
                myAnsweringDevice = CStr(value)
            End Set
        End Property

        Public Property AnsweringDevice() As String
            Get
                Return myAnsweringDevice
            End Get
            Set(ByVal value As String)
                myAnsweringDevice = value
            End Set
        End Property

        ''' <summary>
        ''' This property get/set CircuitMonitorSound.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCircuitMonitorSound As New CCircuitMonitorSound

        ''' <summary>
        ''' Also starts as a new instance, for the same reason as OuterTelephone.
        ''' </summary>
        Public Property CircuitMonitorSound() As CCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal value As CCircuitMonitorSound)
                myCircuitMonitorSound = value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CCircuitParameter without recording setting information.
        '''          It returns an instance of CCircuitParameter with saving setting information.
        ''' </summary>
        ''' <returns>CCircuitParameter class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitParameter
            Dim objInfo As New CCircuitParameter
            With objInfo
                .DialType = Me.DialType
                .ReceiveType = Me.ReceiveType
                .NumberOfReceive = Me.NumberOfReceive
                .NumberOfReDial = Me.NumberOfReDial
                .IntervalOfReDial = Me.IntervalOfReDial
                .AutoCircuitChange = Me.AutoCircuitChange
                ' The two nested objects go through their own Copy. The seven string members are
                ' immutable and can be assigned directly.
                .OuterTelephone = Me.OuterTelephone.Copy
                .AnsweringDevice = Me.AnsweringDevice
                .CircuitMonitorSound = Me.CircuitMonitorSound.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CCircuitParameter and its members with another instanceof class CCircuitParameter.
        ''' </summary>
        ''' <param name="objInfo">CCircuitParameter class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCircuitParameter) As Boolean
            ' Nine members are compared in the listed order, and the first mismatch returns False.
            ' objInfo, every string and both nested objects must be non-Nothing. Boolean settings
            ' compare as text, so "True" and "true" differ even though the Is… properties read
            ' both as True.
            With objInfo
                If Me.DialType.Equals(.DialType) = False Then
                    Return False
                ElseIf Me.ReceiveType.Equals(.ReceiveType) = False Then
                    Return False
                ElseIf Me.NumberOfReceive.Equals(.NumberOfReceive) = False Then
                    Return False
                ElseIf Me.NumberOfReDial.Equals(.NumberOfReDial) = False Then
                    Return False
                ElseIf Me.IntervalOfReDial.Equals(.IntervalOfReDial) = False Then
                    Return False
                ElseIf Me.AutoCircuitChange.Equals(.AutoCircuitChange) = False Then
                    Return False
                ElseIf Me.OuterTelephone.Equals(.OuterTelephone) = False Then
                    Return False
                ElseIf Me.AnsweringDevice.Equals(.AnsweringDevice) = False Then
                    Return False
                ElseIf Me.CircuitMonitorSound.Equals(.CircuitMonitorSound) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
