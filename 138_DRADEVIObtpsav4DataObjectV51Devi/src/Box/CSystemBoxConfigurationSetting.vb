' Holds three string settings for a box configuration and lets callers duplicate and compare them.
' Each value starts as an empty string and is stored as given, with no parsing, so count-like
' values stay text. Copy and the typed Equals both go field by field over the same three
' properties, so a field added to the class must be added to both to appear in either result.
Option Explicit On
Option Strict On

Namespace Box

    ''' <summary>
    ''' XmlType sets the XML namespace used when XmlSerializer writes this type, and the serializer
    ''' reads and fills it through the public read-write properties.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Box")> Public Class CSystemBoxConfigurationSetting

#Region " メンバー "

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' 現在の文書数
        ''' </summary>
        Private myNumberOfDocument As String = ""

        ''' <summary>
        ''' 最大文書数
        ''' </summary>
        Private myMaxNumberOfDocument As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' Enable取得／設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在の文書数取得／設定
        ''' </summary>
        Public Property NumberOfDocument() As String
            Get
                Return Me.myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大文書数取得／設定
        ''' </summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return Me.myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                Me.myMaxNumberOfDocument = Value
            End Set
        End Property

#End Region

#Region " 一般メソッド "

        ''' <summary>
        ''' インスタンスの複製を作成する
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Strings are immutable in .NET, so letting the original and the duplicate share the
            ' same string instances still gives an independent copy.
            Dim targetObj As New CSystemBoxConfigurationSetting()
            With targetObj

                'Enable
                .Enable = Me.Enable

                '現在の文書数
                .NumberOfDocument = Me.NumberOfDocument

                '最大文書数
                .MaxNumberOfDocument = Me.MaxNumberOfDocument

            End With
            Return targetObj
        End Function

        ''' <summary>
        ''' インスタンスの一致を判定する
        ''' </summary>
        ''' <param name="objInfo">判定対象インスタンス</param>
        ''' <returns>判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' objInfo must not be Nothing, and no property on either side may have been set to
            ' Nothing, because each comparison calls a method on those values; String.Equals is
            ' ordinal and case-sensitive, so "ON" and "on" differ.
            With objInfo

                'Enable
                If Me.Enable.Equals(.Enable) = False Then Return False

                '現在の文書数
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False

                '最大文書数
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False


            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
