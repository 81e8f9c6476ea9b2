' Holds zoom settings for an address parameter: a magnification type string, an auto flag kept as
' text, and a nested CXYZoom. AutoInfo is the text form that XML serialization writes under the
' element name Auto. IsAutoInfo is a Boolean view over the same field that XML serialization
' ignores. Copy, Equals and SetDefault each also hand the nested CXYZoom to its own method of the
' same name.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV32.Device.Address.Parameter")> _
    Public Class CZoom

    #Region "Member"
        Private myMagType As String

        Private myAutoInfo As String

        Private myXYZoom As CXYZoom

    #End Region

        Public Sub New()
            myMagType = ""
            ' Assigning False to a String field stores the text "False", so a new instance has
            ' AutoInfo = "False" and IsAutoInfo = False.
            myAutoInfo = False
            myXYZoom = New CXYZoom()
        End Sub

    #Region "Property"

        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        <XmlElement(ElementName:="Auto")>
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property
    #End Region


        Public Function Copy() As CZoom
            Dim obj As CZoom = New CZoom()
            With obj
                .MagType = MagType
                .AutoInfo = AutoInfo
                ' The nested zoom goes through CXYZoom.Copy instead of assigning this object's
                ' reference directly.
                .XYZoom = Me.XYZoom.Copy()

            End With
            Return obj
        End Function

        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            ' objInfo, and each property on this side, must not be Nothing, or a
            ' NullReferenceException is thrown. String comparison is case-sensitive, so "true" and
            ' "True" differ.
            With objInfo
                If Not MagType.Equals(.MagType) Then
                    Return False
                End If
                If Not AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not XYZoom.Equals(.XYZoom) Then
                    Return False
                End If

            End With
            Return True
        End Function

        Public Sub SetDefault()
            Me.myMagType = ""
            Me.myAutoInfo = False
            ' The existing XYZoom is reset in place rather than replaced, so any caller holding
            ' that reference sees the reset.
            Me.myXYZoom.SetDefault()
        End Sub

    #Region "IsProperty"

        <XmlIgnore()>
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool parses the stored text, so "True" and "False" convert. Text it cannot
                ' parse, such as "On", throws InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as "True" or "False", and that text is what the AutoInfo
                ' element then serializes.
                myAutoInfo = value
            End Set
        End Property
    #End Region

    End Class
End Namespace
