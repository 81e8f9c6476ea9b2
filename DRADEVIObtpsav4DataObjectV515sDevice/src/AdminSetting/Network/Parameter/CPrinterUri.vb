Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' A printer URI paired with its index, both kept as text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="PrinterUri")> _
    Public Class CPrinterUri

        ''' <summary> Index </summary>
        Private myIndex As String = ""
        ''' <summary> Uri </summary>
        Private myUri As String = ""

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property Uri() As String
            Get
                Return myUri
            End Get
            Set(ByVal value As String)
                myUri = value
            End Set
        End Property
        Public Sub New()
        End Sub

        Public Function Copy() As CPrinterUri

            Dim objInfo As New CPrinterUri
            With objInfo
                .Index = Me.Index
                .Uri = Me.Uri
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Neither objInfo nor this object's values may be Nothing. The comparison is ordinal, so
        ''' URIs that differ only in case are not equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrinterUri) As Boolean

            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Uri.Equals(.Uri)) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
