' USB interface settings held as three strings, with Copy and Equals covering exactly those three.
' The constructor sets each field to an empty string, so Equals can call String.Equals on them
' without a Nothing check, as long as no caller assigns Nothing to a property.
Option Strict On
Option Explicit On


Imports System.Xml.Serialization


Namespace AdminSetting.InterfaceSetting
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB
#Region "Member Valiable"
        Private myEnable As String
        Private myVersion As String
        Private myTimeOut As String
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            myEnable = ""
            myVersion = ""
            myTimeOut = ""
        End Sub
#End Region

        ''' <summary>
        ''' Returns an independent duplicate; strings are immutable, so sharing the references is
        ''' enough.
        ''' </summary>
        Public Function Copy() As CUSB
            Dim [myClass] As New CUSB

            With [myClass]
                .Enable = Enable
                .Version = Version
                .TimeOut = TimeOut
            End With

            Return [myClass]
        End Function

        ''' <summary>
        ''' Equal only when all three strings match ordinally; a Version of "2.0" against "2.00" is
        ''' unequal because values are compared as text, not as numbers. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUSB) As Boolean
            With objInfo

                If Enable.Equals(.Enable) = False Then Return False
                If Version.Equals(.Version) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False

                Return True
            End With

        End Function
    End Class

End Namespace
