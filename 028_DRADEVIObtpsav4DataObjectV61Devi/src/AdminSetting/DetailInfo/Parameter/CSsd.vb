' Holds one SSD type string, serialized as element "Type" inside type "Ssd", and turns it into an
' enum when asked. The constructor starts the string empty. Copy and Equals copy or compare that
' single value, and GetSsdType reads it without changing it.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
<XmlType(TypeName:="Ssd")>
Public Class CSsd
    ''' <summary>
    ''' Stored exactly as given; GetSsdType gives a meaning only to "512M" and "1G".
    ''' </summary>
    Private m_SsdType As String

    ''' <summary>
    ''' SSD種類
    ''' </summary>
    <XmlElement(ElementName:="Type")>
    Public Property SsdType() As String
        Get
            Return Me.m_SsdType
        End Get
        Set(ByVal Value As String)
            m_SsdType = Value
        End Set
    End Property

    ''' <summary>
    ''' SSD種類
    ''' </summary>
    Public Enum SsdTypeEnum
        ''' <remarks>512M SSD</remarks>
        Ssd512M
        ''' <remarks>1G SSD</remarks>
        Ssd1G
        ''' <remarks>未設定</remarks>
        SsdNothing
    End Enum

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Starting empty rather than Nothing lets Equals call String.Equals on a new instance, and
        ' it makes GetSsdType return SsdNothing.
        m_SsdType = ""
    End Sub

    ''' <summary>
    ''' 設定値クラスのコピーを生成する
    ''' </summary>
    Public Function Copy() As CSsd
        'インスタンス作成
        Dim tmp As New CSsd

        'インスタンスの値をコピーする
        With tmp
            .SsdType = Me.SsdType

        End With

        Return tmp
    End Function

    ''' <summary>
    ''' 対象の設定値クラスと中身が同じかを判断する
    ''' </summary>
    ''' <returns>
    ''' True  : 対象の設定値クラスと中身が同じ
    ''' False : 対象の設定値クラスと中身が一部でも違う
    ''' </returns>
    Public Function Equals(ByVal objInfo As CSsd) As Boolean

        'すべてのプロパティの設定値を判断する
        With objInfo
            ' The compare is ordinal and case-sensitive, so "1G" and "1g" differ. objInfo must not
            ' be Nothing.
            If Me.SsdType.Equals(.SsdType) = False Then
                Return False
            End If
        End With

        Return True

    End Function
    ''' <summary>
    ''' SSDのタイプを返す
    ''' </summary>
    ''' <returns>SSD TYPE</returns>
    Public Function GetSsdType() As SsdTypeEnum
        'SSD種類が未設定の場合
        If m_SsdType Is Nothing OrElse m_SsdType.Length = 0 Then
            ' Nothing and "" both count as unset.
            Return SsdTypeEnum.SsdNothing
            'SSD種類が512Mの場合
        ElseIf "512M".Equals(m_SsdType) Then
            Return SsdTypeEnum.Ssd512M
            'SSD種類が1Gの場合
        ElseIf "1G".Equals(m_SsdType) Then
            Return SsdTypeEnum.Ssd1G
        End If
        ' Any other text, such as "1g" or "2G", also falls back to SsdNothing, because matching is
        ' exact and case-sensitive.
        Return SsdTypeEnum.SsdNothing
    End Function
End Class
End Namespace
