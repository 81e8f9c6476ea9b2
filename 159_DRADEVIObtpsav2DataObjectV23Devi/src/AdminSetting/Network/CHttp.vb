Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting HTTP Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CHttp

    ''' <summary>
    ''' HTTP L/   (1byte)   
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
    Private myEnable As String = "False" '(m)1byte

    ''' <summary>
    ''' |[g    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PortList() As Parameter.CPortList
        Get
            Return myPortList
        End Get
        Set(ByVal Value As Parameter.CPortList)
            myPortList = Value
        End Set
    End Property
    ''' <summary>
    ''' The class starts with its own port list, so PortList is never Nothing after construction.
    ''' Copy and Equals both dereference it.
    ''' </summary>
    Private myPortList As New Parameter.CPortList

    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CHttp
        Dim objInfo As New CHttp
        With objInfo
            .Enable = Me.Enable
            ' PortList goes through its own Copy, so the copy does not share list data with this
            ' instance.
            .PortList = Me.PortList.Copy()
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
    Public Function Equals(ByVal objInfo As CHttp) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. PortList equality is decided by
        ' the list class's own Equals.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.PortList.Equals(.PortList) = False Then
                Return (False)
            End If

        End With

        Return (True)

    End Function

#End Region
    '20090107 add end

End Class

End Namespace
