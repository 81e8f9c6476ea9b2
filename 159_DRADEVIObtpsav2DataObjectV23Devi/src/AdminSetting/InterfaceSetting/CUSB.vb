Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

''' <summary>
''' Interface Setting USB Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
Public Class CUSB

''' <summary>
''' USBֿ̗L/    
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
''' USB C^tF[Xo[W    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property Version() As String
    Get
        Return myVersion
    End Get
    Set(ByVal Value As String)
        myVersion = Value
    End Set
End Property
Private myVersion As String = ""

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
Public Function Copy() As CUSB
    ' Copies each field. All fields are Strings, so the copy shares nothing that can change.
    Dim objInfo As New CUSB
    With objInfo
        .Enable = Me.Enable
        .Version = Me.Version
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
Public Function Equals(ByVal objInfo As CUSB) As Boolean

    ' Overloads Object.Equals rather than overriding it, so objInfo must not be Nothing.
    ' Comparison is ordinal and case-sensitive.
    With objInfo

        'ʃv
        If Me.Enable.Equals(.Enable) = False Then
            Return (False)
        End If
        If Me.Version.Equals(.Version) = False Then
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
