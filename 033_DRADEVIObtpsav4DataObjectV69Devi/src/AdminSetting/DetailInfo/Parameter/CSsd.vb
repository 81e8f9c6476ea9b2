' Stores an SSD type string, serialized as a Type element, and translates it into SsdTypeEnum. The
' constructor sets it to empty. Copy and Equals touch only that string, and GetSsdType reads it
' without side effects.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="Ssd")> Public Class CSsd

        Private m_SsdType As String  'SSD型名以外はCSV出力対象外

        ''' <summary>[R/W]Ssdタイプ　512MB:512M 1GB:1G</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Type")> Public Property SsdType() As String
            Get
                Return Me.m_SsdType
            End Get
            Set(ByVal value As String)
                Me.m_SsdType = value
            End Set
        End Property

        Public Sub New()
            m_SsdType = ""
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsd

            Dim objNewInstance As New CSsd
            With objNewInstance
                .SsdType = Me.SsdType
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSsd) As Boolean

            With objInfo
                ' objInfo and both SsdType values must be non-Nothing here.
                If Not Me.SsdType.Equals(.SsdType) Then Return False
            End With
            Return True

        End Function

        ''' <summary>ssdタイプを返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSsdType() As SsdTypeEnum

            ' The checks are exact, ordinal matches. "512M" gives Ssd512M and "1G" gives Ssd1G.
            ' Nothing, empty, and unmatched text such as "2G" or "1 G" all return SsdNothing.
            If m_SsdType Is Nothing OrElse m_SsdType.Length = 0 Then
                Return SsdTypeEnum.SsdNothing
            ElseIf "512M".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd512M
            ElseIf "1G".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd1G
            End If
            Return SsdTypeEnum.SsdNothing
        End Function

        ''' <summary>
        ''' As the first member, Ssd512M has the value 0. A default SsdTypeEnum value is Ssd512M,
        ''' not SsdNothing.
        ''' </summary>
        Public Enum SsdTypeEnum
            Ssd512M
            Ssd1G
            SsdNothing

        End Enum

    End Class
End Namespace
