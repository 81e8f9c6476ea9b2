' Stores a box count and its maximum as strings, with a value copy and an ordinal comparison. New
' sets both to empty text, so two unset settings compare equal. No numeric range is checked here.
Imports System
Imports System.Xml.Serialization

Namespace Box
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CBoxConfigurationSetting

#Region "Member Variable"
    Private myNumberOfBox As String
    Private myMaxNumberOfBox As String
#End Region

#Region "Property"
    Public Property NumberOfBox() As String
        Get
            Return myNumberOfBox
        End Get
        Set(ByVal Value As String)
            myNumberOfBox = Value
        End Set
    End Property

    Public Property MaxNumberOfBox() As String
        Get
            Return myMaxNumberOfBox
        End Get
        Set(ByVal Value As String)
            myMaxNumberOfBox = Value
        End Set
    End Property
#End Region

#Region "New()"
    Public Sub New()
        myNumberOfBox = ""
        myMaxNumberOfBox = ""
    End Sub
#End Region

    ''' <summary>
    ''' Copying the string references is enough, since strings cannot change.
    ''' </summary>
    Public Function Copy() As CBoxConfigurationSetting
        Dim objCopy As New CBoxConfigurationSetting
        With objCopy
            .NumberOfBox = NumberOfBox
            .MaxNumberOfBox = MaxNumberOfBox
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Compares text, not numbers, so "5" and "05" count as different values.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
        With objInfo
            If Not Me.NumberOfBox.Equals(.NumberOfBox) Then Return False
            If Not Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
