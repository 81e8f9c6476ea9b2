Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Folding class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CFolding

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String

        ''' <summary>
        ''' Get and set Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Enable and Type are free strings. There is no Boolean view, so Enable is
                ' compared as exact text and "True" and "true" differ.
                Return myEnable
            End Get

            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
            ' Initialize value
            myEnable = ""
            ' Both start empty, and this class has no SetDefault, so the empty pair is its reset
            ' state.
            myType = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFolding

            ' Instantiate Folding
            Dim objFolding As New CFolding

            ' Set processing target
            With objFolding

                ' Copy each elements
                .Enable = Me.Enable
                ' Returns a new CFolding. CFinishing.Copy relies on this to keep its copies
                ' independent.
                .Type = Me.Type
            End With

            ' Return Value
            Return objFolding
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFolding) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.Enable.Equals((.Enable)) Then Return False
                ' The comparison is ordinal and case-sensitive. A Nothing Enable or Type on this
                ' side, or a Nothing argument, throws NullReferenceException.
                If Not Me.Type.Equals((.Type)) Then Return False
            End With

            ' No difference is found
            Return True

        End Function

    End Class
End Namespace
