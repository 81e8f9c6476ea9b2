' Holds administrator contact details (name, internal telephone and address) as strings for XML
' serialization; Copy duplicates all three, and Equals compares them ordinally.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 管理者ステータス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> Public Class CAdmin
        Inherits System.Object

        ''' <summary>
        ''' The fields start as String.Empty rather than Nothing because Equals calls .Equals on
        ''' each of them.
        ''' </summary>
        Private myName As String = String.Empty                  ' As System.String
        Private myInternalTelephone As String = String.Empty    ' As System.String
        Private myAddress As String = String.Empty                   ' As System.String


        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property InternalTelephone() As String
            Get
                Return Me.myInternalTelephone
            End Get
            Set(ByVal Value As String)
                Me.myInternalTelephone = Value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property

        Public Function Copy() As CAdmin
            Dim objInfo As CAdmin = New CAdmin
            With objInfo
                .Name = Me.Name
                .InternalTelephone = Me.InternalTelephone
                .Address = Me.Address
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first field that differs, comparing case-sensitively. objInfo and every
        ''' field must be non-Nothing, so assigning Nothing through a setter makes this method
        ''' throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
            With objInfo
                If (Me.Name.Equals(.Name) = False) Then Return False
                If (Me.InternalTelephone.Equals(.InternalTelephone) = False) Then Return False
                If (Me.Address.Equals(.Address) = False) Then Return False
            End With

            Return True
        End Function


    End Class

End Namespace
