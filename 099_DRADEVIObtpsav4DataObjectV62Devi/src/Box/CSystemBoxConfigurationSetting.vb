' Holds one system box setting as three strings: an enable value, a document count and a maximum
' document count. Nothing is parsed or range-checked, so the values pass through XML exactly as
' given. Copy clones the three strings and Equals compares them as text. CSystemBoxConfiguration
' builds its own Copy and Equals on these two methods.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' SystemBoxの制約事項オブジェクトConfigurationSetting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.Box")>
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>
        ''' NumberOfDocument
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNumberOfDocument As String
        ''' <summary>
        ''' MaxNumberOfDocument
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myMaxNumberOfDocument As String
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' NumberOfDocument
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property
        ''' <summary>
        ''' MaxNumberOfDocument
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property
        ''' <summary>
        ''' CSystemBoxConfigurationSettingコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing keep Equals from throwing on a fresh instance. Two
            ' new settings are equal, and a setting read from XML differs from a new one as soon
            ' as any of the three values is non-empty.
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Copying the string references is enough for an independent clone, because strings
            ' are immutable.
            Dim clone As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting
            With clone
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Enable is compared as exact text, so "true", "True"
                ' and "1" are three different values here.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return False
                End If
                ' The counts are compared as strings too: "5" and "05" are unequal although they
                ' parse to the same number, and "" differs from "0".
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return False
                End If
            End With
            ' Reached only when all three strings match exactly.
            Return True
        End Function
    End Class
End Namespace
