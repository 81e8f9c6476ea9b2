Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' XML type "Ssd". Holds the SSD type as raw text and maps it to SsdTypeEnum only when
    ''' GetSsdType is called.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ssd")> _
    Public Class CSsd

#Region "定数"
        ''' <summary>
        ''' 512M
        ''' </summary>
        Private Const SSD_TYPE_512M As String = "512M"

        ''' <summary>
        ''' 1G
        ''' </summary>
        Private Const SSD_TYPE_1G As String = "1G"

        ''' <summary>
        ''' SsdNothing stands for a type string that is Nothing, empty or not a known type.
        ''' </summary>
        Public Enum SsdTypeEnum
            Ssd512M
            Ssd1G
            SsdNothing
        End Enum
#End Region

#Region "メンバー変数"
        '種類
        Private m_SsdType As String = ""
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' 種類
        ''' </summary>
        ''' <value>種類</value>
        ''' <returns>種類</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="Type")> _
        Public Property SsdType() As String
            Get
                ' Serialized under the element name "Type", so renaming this property does not
                ' change the XML.
                Return m_SsdType
            End Get
            Set(ByVal Value As String)
                m_SsdType = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsd
            'あたらしいインスタンスの生成
            Dim objNew As New CSsd

            With objNew
                .SsdType = SsdType
            End With

            'インスタンスを返す
            Return objNew

        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSsd) As Boolean
            '等価性チェックの操作

            With objInfo

                'SSDの種類チェック
                If Not Me.SsdType.Equals(.SsdType) Then
                    ' Ordinal, case-sensitive comparison: "1g" does not match "1G". The argument
                    ' must not be Nothing.
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' SsdType取得処理
        ''' </summary>
        ''' <returns>SSDの種類</returns>
        Public Function GetSsdType() As SsdTypeEnum

            ' Nothing and "" both map to SsdNothing. This check comes first, so the matches below
            ' only see non-empty text.
            If (SsdType Is Nothing) OrElse SsdType.Length = 0 Then
                Return SsdTypeEnum.SsdNothing
            End If

            ' Exact, case-sensitive match against "512M" and "1G": "512m" does not match.
            If SSD_TYPE_512M.Equals(SsdType) Then
                Return SsdTypeEnum.Ssd512M
            ElseIf SSD_TYPE_1G.Equals(SsdType) Then
                Return SsdTypeEnum.Ssd1G
            End If

            Return SsdTypeEnum.SsdNothing

        End Function
#End Region

    End Class
End Namespace
