' Holds a single On/Off flag that serializes under the XML type name WithPrint, stored as the text
' "On" or "Off". IsEnable maps that text to a Boolean and back. The constructor and SetDefault
' both set "Off". Copy and Equals work on the raw text.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint
        Private myEnable As String

        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts as "Off", so IsEnable reads False until something sets the flag.
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CWithPrint
            Dim myWithPrint As New CWithPrint

            With myWithPrint
                .Enable = Me.Enable
            End With

            Return myWithPrint
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean

            With objInfo
                ' Compares the raw text with ordinal, case-sensitive String.Equals rather than
                ' going through IsEnable.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

#Region "プロパティ"
        ''' <summary>
        ''' 設定有無取得
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to ComOnOffEnabledOn reads as True. "Off", an empty string or
                ' other text reads as False.
                If Me.myEnable = ComOnOffEnabledOn Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so Enable ends up as either
                ' "On" or "Off".
                If Value = True Then
                    Me.myEnable = ComOnOffEnabledOn
                Else
                    Me.myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region
#End Region
    End Class
End Namespace
