' Holds one SSD type as a string for XML serialization: the class is written as an Ssd element and
' the value as a Type element. Copy and Equals work only on that string. GetSsdType maps the
' string onto SsdTypeEnum for callers that need to branch on it.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType("Ssd")>
    Public Class CSsd


        'private prpoerties-------------------------------------------------------
        Private m_SsdType As String = String.Empty

        '-------------------------------------------------------------------------

        <XmlElement("Type")> _
        Public Property SsdType() As String
            Get
                Return m_SsdType
            End Get
            Set(ByVal value As String)
                m_SsdType = value
            End Set
        End Property

#Region "Constructor#Destructor"
        ''' <summary>
        ''' The XML serializer needs a public parameterless constructor to rebuild the object. The
        ''' field starts as an empty string, so a freshly built instance maps to SsdNothing.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Copying
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsd

            Dim objCopy As New CSsd

            With objCopy
                .SsdType = Me.SsdType
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSsd) As Boolean

            With objInfo

                ' Comparison is ordinal and case-sensitive. objInfo and this instance's SsdType
                ' must not be Nothing, or the call raises NullReferenceException; if only
                ' objInfo's SsdType is Nothing, the result is False.
                If Not Me.SsdType.Equals(.SsdType) Then Return False

            End With

            Return True

        End Function


#End Region


#Region "Enumeration"
        ''' <summary>
        ''' SSD type
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum SsdTypeEnum
            ''' <summary>
            ''' 512M
            ''' </summary>
            ''' <remarks></remarks>
            Ssd512M

            ''' <summary>
            ''' 1G
            ''' </summary>
            ''' <remarks></remarks>
            Ssd1G

            ''' <summary>
            ''' Empty
            ''' </summary>
            ''' <remarks></remarks>
            SsdNothing

        End Enum
#End Region


#Region "Utility"
        ''' <summary>
        ''' Matches the exact text, case-sensitively: "512M" gives Ssd512M and "1G" gives Ssd1G.
        ''' Nothing, "", "512m" or "2G" all reach SsdNothing. As a method rather than a property, it
        ''' is not serialized.
        ''' </summary>
        Public Function GetSsdType() As SsdTypeEnum

            If m_SsdType Is Nothing OrElse m_SsdType.Length = 0 Then
                Return SsdTypeEnum.SsdNothing
            ElseIf "512M".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd512M
            ElseIf "1G".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd1G
            End If
            ' Any non-empty text other than the two known values ends here, so callers cannot tell
            ' unknown text from an empty setting.
            Return SsdTypeEnum.SsdNothing
        End Function
#End Region

    End Class
End Namespace
