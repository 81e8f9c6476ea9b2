Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting LPR Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CLpr

    ''' <summary>
    ''' LPRL/  (1byte)   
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
    ''' Starts as "False" to match the other service classes' default flag text.
    ''' </summary>
    Private myEnable As String = "False" '(m)1byte

    ''' <summary>
    ''' PortoType    (5byte)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>5byte</remarks>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property
    ''' <summary>
    ''' The port is held as text, so "515" and "0515" compare and serialize as different values.
    ''' </summary>
    Private myPortNo As String = ""

    ''' <summary>
    ''' QueueList    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property QueueList() As Parameter.CLprQueueList
        Get
            Return myQueueList
        End Get
        Set(ByVal Value As Parameter.CLprQueueList)
            myQueueList = Value
        End Set
    End Property
    ''' <summary>
    ''' The class starts with its own queue list, so QueueList is never Nothing after construction.
    ''' Copy and Equals both dereference it.
    ''' </summary>
    Private myQueueList As New Parameter.CLprQueueList

    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CLpr
        Dim objInfo As New CLpr
        With objInfo
            .Enable = Me.Enable
            .PortNo = Me.PortNo
            ' QueueList goes through its own Copy, so the copy does not share queue entries with
            ' this instance.
            .QueueList = Me.QueueList.Copy()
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
    Public Function Equals(ByVal objInfo As CLpr) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. Strings are compared ordinally
        ' and case-sensitively. QueueList is compared through its own Equals.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.PortNo.Equals(.PortNo) = False Then
                Return (False)
            End If
            If Me.QueueList.Equals(.QueueList) = False Then
                Return (False)
            End If

        End With

        Return (True)

    End Function
#End Region
    '20090107 add end

End Class

End Namespace
