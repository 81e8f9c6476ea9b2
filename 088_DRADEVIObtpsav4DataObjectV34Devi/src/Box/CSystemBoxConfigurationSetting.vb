' Stores one feature's settings as three strings: an enabled flag, a document count and a maximum
' document count, with copying and comparison.
Namespace Box
''' <summary>
''' SystemBoxConfigurationSettingに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CSystemBoxConfigurationSetting
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private myEnable As String = ""
    Private myNumberOfDocument As String = ""
    ''' <summary>
    ''' All three values start empty and are never parsed here, so the flag and the counts can hold
    ''' any text. Comparisons treat "1" and "01" as different.
    ''' </summary>
    Private myMaxNumberOfDocument As String = ""

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property NumberOfDocument() As String
        Get
            Return myNumberOfDocument
        End Get
        Set(ByVal Value As String)
            myNumberOfDocument = Value
        End Set
    End Property

    Public Property MaxNumberOfDocument() As String
        Get
            Return myMaxNumberOfDocument
        End Get
        Set(ByVal Value As String)
            myMaxNumberOfDocument = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    ''' <returns>コピー値</returns>
    Public Function Copy() As CSystemBoxConfigurationSetting
        ' Copying the fields directly is enough, because they are immutable strings and the copy
        ' stays fully separate.
        Dim objInfo As New CSystemBoxConfigurationSetting
        With objInfo
            .Enable = Me.Enable
            .NumberOfDocument = Me.NumberOfDocument
            .MaxNumberOfDocument = Me.MaxNumberOfDocument
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
        With objInfo
            ' The checks run Enable, then NumberOfDocument, then MaxNumberOfDocument, and stop at
            ' the first mismatch. This side's fields must not be Nothing, since Equals is called
            ' on them.
            If Me.Enable.Equals(.Enable) = False Then Return False
            If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
            If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
