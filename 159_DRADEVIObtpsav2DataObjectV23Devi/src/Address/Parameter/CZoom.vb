' Groups a magnification type, an auto flag stored as text and a nested X/Y zoom into one
' XML-serializable object. IsAutoInfo is an unserialized Boolean view over the same AutoInfo
' field. Copy, Equals and SetDefault recurse into the nested CXYZoom.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CZoom

    Private myMagType As String
    Private myAutoInfo As String
    Private myXYZoom As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom

    Public Property MagType() As String
        Get
            Return myMagType
        End Get
        Set(ByVal value As String)
            myMagType = value
        End Set
    End Property

    Public Property AutoInfo() As String
        Get
            Return myAutoInfo
        End Get
        Set(ByVal value As String)
            myAutoInfo = value
        End Set
    End Property

    Public Property XYZoom() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom
        Get
            Return myXYZoom
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom)
            myXYZoom = value
        End Set
    End Property

    Public Sub New()
        myMagType = ""
        ' Boolean False is converted for the String field, so AutoInfo starts as "False" rather
        ' than "", which keeps IsAutoInfo readable on a new instance.
        myAutoInfo = False
        myXYZoom = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom()
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CZoom
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CZoom

        With objNewInfo
            .MagType = Me.MagType
            .AutoInfo = Me.AutoInfo
            .XYZoom = Me.XYZoom.Copy()
        End With
        Return objNewInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CZoom) As Boolean
        With objInfo
            If Not Me.MagType.Equals(.MagType) Then
                Return False
            End If

            ' Compared as text, so "true" and "True" differ here, although IsAutoInfo returns True
            ' for both.
            If Not Me.AutoInfo.Equals(.AutoInfo) Then
                Return False
            End If

            If Not Me.XYZoom.Equals(.XYZoom) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Sub SetDefault()
        myMagType = ""
        myAutoInfo = False
        myXYZoom.SetDefault()
    End Sub

    ''' <summary>
    ''' The getter converts the text by VB rules with no empty check, so AutoInfo must hold
    ''' convertible text such as "True", "False" or a number. The setter stores "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoInfo() As Boolean
        Get
            Return myAutoInfo
        End Get
        Set(ByVal value As Boolean)
            myAutoInfo = value
        End Set
    End Property

End Class
End Namespace
