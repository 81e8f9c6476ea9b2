Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Direction Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDirection

        ''' <summary>
        ''' Holds an auto setting and a direction as free text. This class offers no SetDefault, so
        ''' the empty strings set by the constructor are its only reset state.
        ''' </summary>
        Private myAuto As String
        Private myDirection As String

        ''' <summary>
        ''' AutoInfo
        ''' </summary>
        ''' <value>AutoInfo (Stirng)</value>
        ''' <returns>AutoInf (String)</returns>
        ''' <remarks></remarks>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        ''' <summary>
        ''' Direction
        ''' </summary>
        ''' <value>Direction (String)</value>
        ''' <returns>Direction (String)</returns>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myAuto = ""
            myDirection = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copyed Class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDirection

            ' Instantiate CDirection
            Dim objDirection As New CDirection

            ' Set processing target
            With objDirection

                ' Copy each elements
                .AutoInfo = Me.AutoInfo
                ' Each string is copied as a reference, which is enough because String is
                ' immutable.
                .Direction = Me.Direction

            End With

            ' Return Value
            Return objDirection
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDirection) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If AutoInfo.Equals((.AutoInfo)) = False Then Return False
                ' Both fields must match, ordinal and case-sensitive. Passing Nothing, or holding
                ' a Nothing field here, throws NullReferenceException instead of returning False.
                If Direction.Equals((.Direction)) = False Then Return False
            End With

            ' No difference is found
            Return True
        End Function

    End Class
End Namespace
