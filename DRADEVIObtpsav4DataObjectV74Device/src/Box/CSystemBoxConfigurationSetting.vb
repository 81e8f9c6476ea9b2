' Holds one system box's availability flag, registered document count and maximum document count.
' All three are strings that default to empty. Copy makes an independent instance with the same
' three strings. Equals compares the strings exactly, so "5" and "05" count as different values.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' システムボックス内容
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>使用可能/不可能</summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' 使用可能/不可能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The setter stores the value as given. Nothing here parses it or checks it
                ' against the count fields.
                myEnable = Value
            End Set
        End Property

        ''' <summary>登録文書数</summary>
        Private myNumberOfDocument As String = ""

        ''' <summary>
        ''' 登録文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                ' The value is not parsed, so nothing here keeps NumberOfDocument at or below
                ' MaxNumberOfDocument.
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>最大登録文書数</summary>
        Private myMaxNumberOfDocument As String = ""

        ''' <summary>
        ''' 最大登録文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 規定値
        End Sub

        ''' <summary>
        ''' 設定オブジェクトコピー
        ''' </summary>
        ''' <returns>設定オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim objTmp As CSystemBoxConfigurationSetting = Nothing

            ' A fresh instance starts with three empty strings, and all of them are overwritten
            ' below.
            objTmp = New CSystemBoxConfigurationSetting()

            ' Sharing string references is enough for independence, because strings are immutable.
            objTmp.Enable = Enable
            objTmp.NumberOfDocument = NumberOfDocument
            objTmp.MaxNumberOfDocument = MaxNumberOfDocument

            Return objTmp
        End Function

        ''' <summary>
        ''' 等値比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければtrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            ' objInfo and this instance's three strings must be non-Nothing. A Nothing string on
            ' objInfo just compares unequal.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "Enable" and "enable" are
                ' different values. The fields are checked in order Enable, NumberOfDocument,
                ' MaxNumberOfDocument.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then
                    Return False
                End If
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then
                    Return False
                End If

            End With

            ' This is reached only when all three strings match exactly.
            Return True

        End Function

    End Class
End Namespace
