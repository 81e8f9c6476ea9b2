Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Common

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' This class is used to store version information of each controller
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CVersion

        ''' <summary>
        ''' Both strings start empty so Copy and Equals work on a new object.
        ''' </summary>
        Private myName As String = ""
        Private myCode As String = ""

        ''' <summary>
        ''' Get or Set the name of a controller
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set the version of a controller
        ''' </summary>
        Public Property Code() As String
            Get
                Return myCode
            End Get
            Set(ByVal Value As String)
                myCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CVersion
            Dim objInfo As New CVersion
            With objInfo
                .Name = Name
                .Code = Code
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            ' objInfo must not be Nothing. Name and Code are compared as text, so "1.0" and "1.00"
            ' count as different versions.
            With objInfo
                If Not Name.Equals(.Name) Then Return False
                If Not Code.Equals(.Code) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
