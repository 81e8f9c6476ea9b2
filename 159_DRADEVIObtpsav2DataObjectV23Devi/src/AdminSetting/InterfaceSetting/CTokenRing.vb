Imports System.Xml.Serialization
 
Namespace AdminSetting.InterfaceSetting

''' <summary>
''' Interface Setting Token Ring Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
Public Class CTokenRing

''' <summary>
''' Token ringֿ̗L/    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>1byte</remarks>
Public Property Enable() As String
    Get
        Return myEnable
    End Get
    Set(ByVal Value As String)
        myEnable = Value
    End Set
End Property
''' <summary>
''' Every string field starts non-Nothing so that Equals can call String.Equals on it directly.
''' </summary>
Private myEnable As String = ""

''' <summary>
''' Token ringڑڑ^Cv    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property Type() As String
    Get
        Return myType
    End Get
    Set(ByVal Value As String)
        myType = Value
    End Set
End Property
Private myType As String = ""

''' <summary>
''' MAC AddressMv    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>12 byte</remarks>
Public Property MacAddress() As String
    Get
        Return myMacAddress
    End Get
    Set(ByVal Value As String)
        myMacAddress = Value
    End Set
End Property
Private myMacAddress As String = ""

''' <summary>
''' ʐM̃X[Eۑ    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>1byte</remarks>
Public Property SpeedConfig() As String
    Get
        Return mySpeedConfig
    End Get
    Set(ByVal Value As String)
        mySpeedConfig = Value
    End Set
End Property
Private mySpeedConfig As String = ""

''' <summary>
''' ݂̒ʐMX[Fǂݍݐp(Setting݊)  
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>1byte</remarks>
Public Property CurrentSpeed() As String
    Get
        Return myCurrentSpeed
    End Get
    Set(ByVal Value As String)
        myCurrentSpeed = Value
    End Set
End Property
Private myCurrentSpeed As String = ""

''' <summary>
''' ^CAEgݒ    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property TimeOut() As String
    Get
        Return myTimeOut
    End Get
    Set(ByVal Value As String)
        myTimeOut = Value
    End Set
End Property
Private myTimeOut As String = ""

#Region " Public Function "

''' <summary>
''' R[
''' </summary>
''' <returns>R[yCV</returns>
''' <remarks></remarks>
''' <history>
''' </history>
Public Function Copy() As CTokenRing
    ' Builds a new instance field by field. Every field is a String, so sharing the references
    ' still gives an independent copy. A property added to this class must also be added here and
    ' in Equals, or copies and comparisons will quietly leave it out.
    Dim objInfo As New CTokenRing
    With objInfo
        .Enable = Me.Enable
        .Type = Me.Type
        .MacAddress = Me.MacAddress
        .SpeedConfig = Me.SpeedConfig
        .CurrentSpeed = Me.CurrentSpeed
        .TimeOut = Me.TimeOut
    End With
    Return objInfo
End Function

''' <summary>
''' f[^r
''' </summary>
''' <returns>
''' True : ΏۃI[Ft@CX    
''' False : Ώۃ}~}ti[X{t@lg񂠂   
''' </returns>
''' <remarks></remarks>
''' <history>
''' </history>
Public Function Equals(ByVal objInfo As CTokenRing) As Boolean

    ' This overloads Object.Equals rather than overriding it, so code that compares through an
    ' Object reference, or a collection, still sees reference equality. objInfo must not be
    ' Nothing. Fields are compared ordinally and case-sensitively, and the check stops at the
    ' first difference.
    With objInfo

        'ʃv
        If Me.Enable.Equals(.Enable) = False Then
            Return (False)
        End If
        If Me.Type.Equals(.Type) = False Then
            Return (False)
        End If
        If Me.MacAddress.Equals(.MacAddress) = False Then
            Return (False)
        End If
        If Me.SpeedConfig.Equals(.SpeedConfig) = False Then
            Return (False)
        End If
        If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then
            Return (False)
        End If
        If Me.TimeOut.Equals(.TimeOut) = False Then
            Return (False)
        End If

    End With

    Return (True)

End Function

#End Region
End Class

End Namespace
