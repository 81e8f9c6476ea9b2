' Holds two box-count values, NumberOfBox and MaxNumberOfBox, as plain strings that XmlSerializer
' reads and writes in the DataObjectV62.Device.Box namespace. Neither value is parsed or
' range-checked. Copy builds a new instance field by field. Equals compares both strings as exact
' text and stops at the first one that differs.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Boxの制約事項オブジェクトConfigurationSetting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.Box")>
    Public Class CBoxConfigurationSetting
        ''' <summary>
        ''' NumberOfBox
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNumberOfBox As String
        ''' <summary>
        ''' MaxNumberOfBox
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myMaxNumberOfBox As String
        ''' <summary>
        ''' NumberOfBox
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal value As String)
                myNumberOfBox = value
            End Set
        End Property
        ''' <summary>
        ''' MaxNumberOfBox
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal value As String)
                myMaxNumberOfBox = value
            End Set
        End Property
        ''' <summary>
        ''' CBoxConfigurationSettingコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both strings start empty rather than Nothing, so Equals on two fresh instances
            ' returns True instead of throwing; giving a setter Nothing makes the next Equals on
            ' this object throw.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationSetting
            ' Strings are immutable, so copying the references gives an independent clone; a later
            ' set on either object does not reach the other.
            Dim clone As CBoxConfigurationSetting = New CBoxConfigurationSetting
            With clone
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            ' objInfo must not be Nothing, since the first read of .NumberOfBox would throw. The
            ' comparison is exact and case-sensitive text, so "10" and "010" count as different
            ' even though both name the same count.
            With objInfo
                If Not Me.NumberOfBox.Equals(.NumberOfBox) Then
                    Return False
                End If
                If Not Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
