Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' A class to store information of Memory of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CMemory

        ''' <summary>
        ''' Installed and Capacity are stored as text and nothing here parses them, so Equals treats
        ''' "512" and "0512" as different capacities.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""


        ''' <summary>
        ''' Installed status of memory
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' Capacity of memory
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal value As String)
                myCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies memory information to new CMemory class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMemory
            ' Both fields are strings, so the copy is independent of this object.
            Dim objInfo As New CMemory

            With objInfo
                .Installed = Installed
                .Capacity = Capacity
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CMemory)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMemory) As Boolean
            ' objInfo must not be Nothing. Installed is checked first, then Capacity, and both
            ' comparisons are ordinal and case-sensitive.
            With objInfo

                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                ElseIf Not Me.Capacity.Equals(.Capacity) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class
End Namespace
