Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

''' <summary>
''' Shared Key Authentication Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
Public Class CWep

''' <summary>
''' WEP̎gp/    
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
Private myEnable As String = ""

''' <summary>
''' L[IdbNX
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>1byte</remarks>
Public Property UseKey() As String
    Get
        Return myUseKey
    End Get
    Set(ByVal Value As String)
        myUseKey = Value
    End Set
End Property
Private myUseKey As String = ""

''' <summary>
''' KeyնNX[bNf[^    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
Public Property KeyList() As CKeyList
    Get
        Return myKeyList
    End Get
    Set(ByVal Value As CKeyList)
        myKeyList = Value
    End Set
End Property
''' <summary>
''' The class starts with its own key list, so KeyList is never Nothing after construction. Copy and
''' Equals dereference it, so it must not be set to Nothing.
''' </summary>
Private myKeyList As New CKeyList

#Region " Public Function "

''' <summary>
''' R[
''' </summary>
''' <returns>R[yCV</returns>
''' <remarks></remarks>
''' <history>
''' </history>
Public Function Copy() As CWep
    Dim objInfo As New CWep
    With objInfo
        .Enable = Me.Enable
        .UseKey = Me.UseKey
        ' KeyList goes through CKeyList.Copy, so the copy does not share key data with this
        ' instance.
        .KeyList = Me.KeyList.Copy()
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
Public Function Equals(ByVal objInfo As CWep) As Boolean

    ' Overloads Object.Equals, so objInfo must not be Nothing. KeyList equality is decided by
    ' CKeyList's own Equals.
    With objInfo

        'ʃv
        If Me.Enable.Equals(.Enable) = False Then
            Return (False)
        End If
        If Me.UseKey.Equals(.UseKey) = False Then
            Return (False)
        End If
        If Me.KeyList.Equals(.KeyList) = False Then
            Return (False)
        End If

    End With

    Return (True)

End Function

#End Region

End Class

End Namespace
