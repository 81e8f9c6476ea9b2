' Stores two EEPROM status strings, one for the modem board and one for the controller board, for
' XML serialization. Copy moves both into a new instance, and Equals matches them in order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' RDS EEPROM status Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CRds

        Private myModem As String
        Private myController As String

        ''' <summary>
        ''' Get/Set EEPROM status of modem PWB
        ''' </summary>
        Public Property Modem() As String
            Get
                Return Me.myModem
            End Get
            Set(ByVal value As String)
                Me.myModem = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set EEPROM status of controller PWB
        ''' </summary>
        Public Property Controller() As String
            Get
                Return Me.myController
            End Get
            Set(ByVal value As String)
                Me.myController = value
            End Set
        End Property

        ''' <summary>
        ''' Initializes both fields to "", since their declarations have no initializers and Equals
        ''' calls String.Equals on them.
        ''' </summary>
        Public Sub New()
            Me.myModem = ""
            Me.myController = ""
        End Sub

        Public Function Copy() As CRds

            ' The result is always a new object, never Me.
            Dim objInfo As New CRds
            Dim objTarget = objInfo

            objTarget.Modem = Me.Modem
            objTarget.Controller = Me.Controller

            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean

            Dim objOther As CRds

            objOther = objInfo

            ' The argument must not be Nothing; Controller is compared only once Modem matched,
            ' and both comparisons are ordinal.
            If Not Me.Modem.Equals(objOther.Modem) Then
                Equals = False
            ElseIf Not Me.Controller.Equals(objOther.Controller) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class

End Namespace
