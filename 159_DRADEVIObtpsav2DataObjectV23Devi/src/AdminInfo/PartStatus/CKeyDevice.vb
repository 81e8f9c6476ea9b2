' Describes one attached key device by its type, status and installed flag, all kept as strings
' for XML serialization. Copy returns a new instance with the same three strings, and Equals
' compares Type, Status and Installed in that order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Key device status Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CKeyDevice

        Private myType As String
        Private myStatus As String
        ''' <summary>
        ''' Installed holds text such as "True" or "False", not a Boolean, so Equals compares it
        ''' literally.
        ''' </summary>
        Private myInstalled As String

        ''' <summary>
        ''' Get/Set Type Key device of(Mailbox/Fax/PC-FAX/IC Card Reader/Mechanical Counter/Data Management Unit /Finisher/Paper Folding Unit/Platen Cover /Receiver)
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Status of Key device(Normal/High Temperature)
        ''' </summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal value As String)
                Me.myStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Installed key device(True/False)
        ''' </summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' Sets all three fields to "", since they have no initializers and Equals calls
        ''' String.Equals on them.
        ''' </summary>
        Public Sub New()
            Me.myType = ""
            Me.myStatus = ""
            Me.myInstalled = ""
        End Sub

        Public Function Copy() As CKeyDevice

            Dim objInfo As New CKeyDevice
            Dim objTarget = objInfo

            objTarget.Type = Me.Type
            objTarget.Status = Me.Status
            objTarget.Installed = Me.Installed

            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CKeyDevice) As Boolean

            Dim objOther As CKeyDevice

            objOther = objInfo

            ' The argument must not be Nothing. Two devices with the same Type and Status but with
            ' Installed "True" against "False" are unequal, and a difference in Type alone ends
            ' the check at once.
            If Not Me.Type.Equals(objOther.Type) Then
                Equals = False
            ElseIf Not Me.Status.Equals(objOther.Status) Then
                Equals = False
            ElseIf Not Me.Installed.Equals(objOther.Installed) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class

End Namespace
