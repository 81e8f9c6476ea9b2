' Stores an SSD type as free text, written to XML as a Type element, and maps that text to
' SsdTypeEnum on request. Copy and Equals work on the stored string only. The enum is never stored
' or serialized; GetSsdType computes it each time it is called.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' SSDクラス
    ''' </summary>
    <XmlType(TypeName:="Ssd")> _
    Public Class CSsd

        ''' <summary>
        ''' SSD種類
        ''' </summary>
        Public Enum SsdTypeEnum
            Ssd512M
            Ssd1G
            SsdNothing
        End Enum

        ''' <summary>
        ''' Empty by default, which GetSsdType reports as SsdNothing.
        ''' </summary>
        Private m_SsdType As String = ""

        ''' <summary>
        ''' SSD種類
        ''' </summary>
        <XmlElement(ElementName:="Type")> _
        Public Property SsdType() As String
            Get
                Return Me.m_SsdType
            End Get

            Set(ByVal Value As String)
                Me.m_SsdType = Value
            End Set
        End Property

        ''' <summary>
        ''' Ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        Public Function Copy() As CSsd
            'インスタンス生成
            Dim objCopy As New CSsd()

            'プロパティコピー
            With objCopy
                .SsdType = Me.SsdType
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CSsd) As Boolean
            With objInfo
                If Not Me.SsdType.Equals(.SsdType) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Ssd種類取得
        ''' </summary>
        Public Function GetSsdType() As SsdTypeEnum
            ' Nothing and an empty string are both treated as no SSD before any text match is
            ' tried.
            If m_SsdType Is Nothing OrElse m_SsdType.Length = 0 Then
                Return SsdTypeEnum.SsdNothing
            End If
            ' Matching is exact and case-sensitive: "512M" gives Ssd512M and "1G" gives Ssd1G,
            ' while "512m", " 1G" or any other text falls through to SsdNothing.
            If "512M".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd512M
            End If
            If "1G".Equals(m_SsdType) Then
                Return SsdTypeEnum.Ssd1G
            End If
            Return SsdTypeEnum.SsdNothing
        End Function
    End Class

End Namespace
