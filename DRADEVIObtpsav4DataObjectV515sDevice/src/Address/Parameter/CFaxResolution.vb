#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' FaxResolution Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CFaxResolution

        ''' <summary>
        ''' Type is meant to hold one of the Type_ constants. The setter does not check this, and
        ''' Equals compares case-sensitively. A new object starts at Fine but SetDefault sets
        ''' Normal, so a reset object does not equal a new one.
        ''' </summary>
        Private myType As String

        ' Definition Type
        Public Const Type_Normal As String = "Normal"
        Public Const Type_Fine As String = "Fine"
        Public Const Type_SuperFine As String = "SuperFine"
        ''' <summary>
        ''' Four values are defined, UltraSuperFine included, though the property's own notes list
        ''' three.
        ''' </summary>
        Public Const Type_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value>Type (Normal,Fine,SuperFine)</value>
        ''' <returns>Type (Normal,Fine,SuperFine)</returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize values
            myType = Type_Fine
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxResolution

            ' Instantiate CFaxResolution
            Dim objFaxResolution As New CFaxResolution

            ' Set processing target
            With (objFaxResolution)

                ' Copy each elements
                .Type = Me.Type
            End With

            ' Return Value
            Return objFaxResolution
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxResolution) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.Type.Equals((.Type)) Then Return False
            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initializing process
        ''' </summary>
        ''' <remarks>Define the initial value of all configuration for default</remarks>
        Public Sub SetDefault()

            'Type is the default value
            myType = Type_Normal

        End Sub

    End Class
End Namespace
