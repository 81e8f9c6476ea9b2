' Holds one storage setting as a string that XmlSerializer writes as the Type element of the Ssd
' type; GetSsdType converts that string to SsdTypeEnum for code.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="Ssd")> _
    Public Class CSsd
        Private m_SsdType As String = ""

        <XmlElement(ElementName:="Type")> _
        Public Property SsdType() As String
            Get
                Return (Me.m_SsdType)
            End Get
            Set(ByVal Value As String)
                Me.m_SsdType = Value
            End Set
        End Property
#Region "Enum SsdTypeEnum"
        Public Enum SsdTypeEnum
            Ssd512M = 0
            Ssd1G
            SsdNothing
        End Enum
#End Region

#Region " Public Method "
        Public Function Copy() As CSsd
            Dim objInfo As New CSsd
            objInfo.SsdType = Me.SsdType
            Return (objInfo)
        End Function
        Public Function Equals(ByVal objInfo As CSsd) As Boolean
            Select Case True
                ' Ordinal, case-sensitive comparison. SsdType on this instance and objInfo itself
                ' must not be Nothing.
                Case Not Me.SsdType.Equals(objInfo.SsdType) : Return (False)
            End Select
            Return (True)
        End Function

        ''' <summary>
        ''' Only the exact strings "512M" and "1G" map to a size. Nothing, "", "1g" or any other
        ''' text gives SsdNothing; for example, "512M" returns Ssd512M, whose value is 0.
        ''' </summary>
        Public Function GetSsdType() As SsdTypeEnum
            If Me.m_SsdType Is Nothing _
            OrElse Me.m_SsdType.Length = 0 Then
                Return (SsdTypeEnum.SsdNothing)
            ElseIf "512M".Equals(Me.m_SsdType) Then
                Return (SsdTypeEnum.Ssd512M)
            ElseIf "1G".Equals(Me.m_SsdType) Then
                Return (SsdTypeEnum.Ssd1G)
            End If
            Return (SsdTypeEnum.SsdNothing)
        End Function
#End Region
    End Class
End Namespace
