Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' A class to store Controller information of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo

        ''' <summary>
        ''' All three fields start as "" so Equals and serialization work on a new object.
        ''' XmlSerializer takes the XML type name from the class name CControllerInfo, not from the
        ''' file name.
        ''' </summary>
        Private myType As String = ""
        Private myName As String = ""
        Private myVersion As String = ""


        ''' <summary>
        ''' Type of controller
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Name of controller
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Version of controller
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property


        ''' <summary>
        ''' A methode copies controller information to new CControllerInfo class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfo
            ' The class holds only strings, so copying the references yields an independent
            ' object.
            Dim objInfo As New CControllerInfo

            With objInfo
                .Type = Type
                .Name = Name
                .Version = Version
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
            ' objInfo must not be Nothing. Type, Name and Version are compared as exact text in
            ' that order, and the first difference returns False.
            With objInfo

                If Not Me.Type.Equals(.Type) Then
                    Return False
                ElseIf Not Me.Name.Equals(.Name) Then
                    Return False
                ElseIf Not Me.Version.Equals(.Version) Then
                    Return False

                End If

            End With

            Return True
        End Function
    End Class
End Namespace
