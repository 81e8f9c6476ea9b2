' Holds one toner's color, presence flag and status as strings for XML serialization. Copy returns
' a new instance with the same three strings, and Equals compares Color, Exist and Status in that
' order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Consumable Part Status Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CTonerStatus

        ''' <summary>
        ''' Color holds a short text such as "C" or "K"; Equals compares it exactly, so "k" would
        ''' not match "K".
        ''' </summary>
        Private myColor As String
        Private myExist As String
        Private myStatus As String

        ''' <summary>
        ''' Get/Set Color(C/M/Y/K)
        ''' </summary>
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal value As String)
                Me.myColor = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Exist status( True /False )
        ''' </summary>
        Public Property Exist() As String
            Get
                Return Me.myExist
            End Get
            Set(ByVal value As String)
                Me.myExist = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Status of Consumables 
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
        ''' Sets every field to "" because the declarations have no initializers, so Equals and Copy
        ''' do not meet Nothing on a new toner record.
        ''' </summary>
        Public Sub New()
            Me.myColor = ""
            Me.myExist = ""
            Me.myStatus = ""
        End Sub

        Public Function Copy() As CTonerStatus

            Dim objInfo As New CTonerStatus
            Dim objTarget = objInfo

            objTarget.Color = Me.Color
            objTarget.Exist = Me.Exist
            objTarget.Status = Me.Status

            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean

            Dim objOther As CTonerStatus

            objOther = objInfo

            ' The argument must not be Nothing; the first property that differs, checked in Color,
            ' Exist, Status order, produces the False result.
            If Not Me.Color.Equals(objOther.Color) Then
                Equals = False
            ElseIf Not Me.Exist.Equals(objOther.Exist) Then
                Equals = False
            ElseIf Not Me.Status.Equals(objOther.Status) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class
End Namespace
