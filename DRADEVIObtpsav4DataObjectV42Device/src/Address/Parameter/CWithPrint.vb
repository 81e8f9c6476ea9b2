' Holds one on/off print setting as the string Enable, serialized under the type name WithPrint,
' with IsEnable as a Boolean view kept out of XML that maps to the constants "On" and "Off".
Namespace Address.Parameter
''' <summary>
''' 印刷プロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="WithPrint")> _
Public Class CWithPrint
    Private myEnable As String

    ''' <summary>
    ''' 定数：印刷 無し (ComOnOffEnabled_Off)
    ''' </summary>
    Public Const ComOnOffEnabledOff As String = "Off"

    ''' <summary>
    ''' 定数：印刷 あり (ComOnOffEnabled_On)
    ''' </summary>
    Public Const ComOnOffEnabledOn As String = "On"

    ''' <summary>
    ''' 印刷有りプロパティ(String)
    ''' </summary>
    Public Property Enable() As String
        Get
            Enable = myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Starts as "Off", the same value SetDefault restores, so a new and a reset instance
        ' compare equal.
        myEnable = ComOnOffEnabledOff
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CWithPrint
        Dim objNew As New CWithPrint
        With objNew
            .Enable = Enable
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス比較関数
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWithPrint) As Boolean
        With objInfo
            ' Compares the raw text ordinally, so a value other than the two constants is compared
            ' as written; objInfo must not be Nothing.
            If Not (Enable.Equals(.Enable)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

    ''' <summary>
    ''' デフォルト設定処理
    ''' </summary>
    Public Sub SetDefault()
        myEnable = ComOnOffEnabledOff
    End Sub

    ''' <summary>
    ''' 印刷有りプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only text matching ComOnOffEnabledOn reads as True; "Off", empty or any other value
            ' reads as False.
            If myEnable = ComOnOffEnabledOn Then
                IsEnable = True
            Else
                IsEnable = False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Always stores one of the two constants.
            If Value = True Then
                myEnable = ComOnOffEnabledOn
            Else
                myEnable = ComOnOffEnabledOff
            End If
        End Set
    End Property

End Class
End Namespace
