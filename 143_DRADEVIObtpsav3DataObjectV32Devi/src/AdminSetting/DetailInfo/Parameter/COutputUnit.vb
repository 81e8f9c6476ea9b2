Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' A class to store information for output unit of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputUnit

        ''' <summary>
        ''' Name starts as "" and OutputFunction as a new instance, so Copy and Equals can use both
        ''' without null checks.
        ''' </summary>
        Private myName As String = ""
        Private myOutputFunction As New COutputFunction


        ''' <summary>
        ''' Name of output unit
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
        '''Function that can be implemented on output unit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputFunction() As COutputFunction
            Get
                Return myOutputFunction
            End Get
            Set(ByVal value As COutputFunction)
                myOutputFunction = value
            End Set
        End Property


        ''' <summary>
        ''' A methode copies output unit information to new COutputUnit class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputUnit
            ' OutputFunction is copied through its own Copy, so the new unit gets its own set of
            ' function values.
            Dim objInfo As New COutputUnit

            With objInfo
                .Name = Name
                .OutputFunction = OutputFunction.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputUnit) As Boolean

            ' objInfo must not be Nothing. Name is compared ordinally and case-sensitively first,
            ' then each output function value through COutputFunction.Equals. The first difference
            ' returns False.
            With objInfo

                If Not Me.Name.Equals(.Name) Then
                    Return False
                ElseIf Not Me.OutputFunction.Equals(.OutputFunction) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
