' One output tray's type and status as strings, XML-serializable. Copy produces an independent
' instance holding the same two strings, and Equals requires both to match exactly.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Output Tray Information
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class COutputTray

        Private myType As String
        Private myStatus As String

        ''' <summary>
        ''' Get/Set Type of Tray(Job Separator Center/right/left/upper)
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Status of Tray(Normal/Operating/Clogged/Full/Not Processing)
        ''' </summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal value As String)
                Me.myStatus = value
            End Set
        End Property

        ''' <summary>
        ''' The fields are set here rather than at declaration; either way they begin as "", so
        ''' Equals never meets Nothing on a new tray.
        ''' </summary>
        Public Sub New()
            Me.myType = ""
            Me.myStatus = ""
        End Sub

        Public Function Copy() As COutputTray

            ' Copy never hands back Me; the caller always gets a new COutputTray.
            Dim objInfo As New COutputTray
            Dim objTarget = objInfo

            objTarget.Type = Me.Type
            objTarget.Status = Me.Status

            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As COutputTray) As Boolean

            Dim objOther As COutputTray

            objOther = objInfo

            ' The argument must not be Nothing. Status is compared only when Type matched, and
            ' comparisons are ordinal, so "Full" and "FULL" differ.
            If Not Me.Type.Equals(objOther.Type) Then
                Equals = False
            ElseIf Not Me.Status.Equals(objOther.Status) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class
End Namespace
