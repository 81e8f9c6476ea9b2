Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CFaxImageQualitySetting


        ''' <summary>
        ''' Both settings start as "Quality", so a deserialized object that lacks either element
        ''' keeps "Quality".
        ''' </summary>
        Public Sub New()
            myResolutionSetting = COMMON_QUALITY
            myLowResolutionSetting = COMMON_QUALITY
        End Sub

        Public Function Copy() As CFaxImageQualitySetting
            Dim copyValue As New CFaxImageQualitySetting
            With copyValue
                .ResolutionSetting = Me.ResolutionSetting
                .LowResolutionSetting = Me.LowResolutionSetting
            End With
            Return copyValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The comparison is ordinal, so letter case counts.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxImageQualitySetting) As Boolean
            With objInfo
                If Not Me.ResolutionSetting.Equals(.ResolutionSetting) Then Return False
                If Not Me.LowResolutionSetting.Equals(.LowResolutionSetting) Then Return False
            End With

            Return True
        End Function

        Private myResolutionSetting As String
        ''' <summary>
        ''' The values the two settings are meant to hold. The properties accept any text without
        ''' checking it.
        ''' </summary>
        Public Const COMMON_QUALITY As String = "Quality"
        Public Const COMMON_SPEED As String = "Speed"
        ''' <summary>
        ''' Pins the element name, so renaming the property does not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="ResolutionSetting")> _
        Public Property ResolutionSetting() As String
            Get
                Return myResolutionSetting
            End Get
            Set(ByVal value As String)
                myResolutionSetting = value
            End Set
        End Property
        Private myLowResolutionSetting As String
        <XmlElement(ElementName:="LowResolutionSetting")> _
        Public Property LowResolutionSetting() As String
            Get
                Return myLowResolutionSetting
            End Get
            Set(ByVal value As String)
                myLowResolutionSetting = value
            End Set
        End Property
    End Class
End Namespace
