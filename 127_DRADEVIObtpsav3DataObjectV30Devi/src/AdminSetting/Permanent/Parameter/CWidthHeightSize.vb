' Holds a width and a height as strings for XML serialization, with a value copy and an ordinal
' field comparison. New sets both to empty strings so that Equals can run on a fresh or partly
' deserialized object.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWidthHeightSize

#Region "Member Valiable"

    Private myWidth As String
    Private myHeight As String

#End Region

#Region "Property"
    Public Property Width() As String
        Get
            Return myWidth
        End Get
        Set(ByVal Value As String)
            myWidth = Value
        End Set
    End Property

    Public Property Height() As String
        Get
            Return myHeight
        End Get
        Set(ByVal Value As String)
            myHeight = Value
        End Set
    End Property

#End Region

#Region "New()"
    Public Sub New()
        myWidth = ""
        myHeight = ""
    End Sub
#End Region

#Region "Shared Method"

    Public Function Copy() As CWidthHeightSize
        Dim objCopy As New CWidthHeightSize
        With objCopy
            .Width = Width
            .Height = Height
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' objInfo and both fields must be non-Nothing, since all of them are dereferenced without a
    ''' check. The comparison is on text, so "10" and "010" count as different sizes.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWidthHeightSize) As Boolean
        With objInfo
            If Not Me.Width.Equals(.Width) Then Return False
            If Not Me.Height.Equals(.Height) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
