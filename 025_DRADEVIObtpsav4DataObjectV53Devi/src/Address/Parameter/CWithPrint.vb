' Holds one On/Off setting, Enable, as the text "On" or "Off" for XML, starting at "Off". IsEnable
' is a Boolean view of it that the serializer skips. Copy and Equals work on the stored text, and
' SetDefault puts it back to "Off".
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' CWithPrint
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("WithPrint")> _
    Public Class CWithPrint

        ''' <summary>PH_Copy時連携印刷</summary>
        ''' <remarks></remarks>
        Private myEnable As String = ComOnOffEnabledOff
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>定数「On/Off：Off」</summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOff As String = "Off"

        ''' <summary>定数「On/Off：On」</summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ''NOP
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWithPrint
            'copy
            Dim myData As New CWithPrint

            With myData
                .Enable = Enable

            End With
            Return myData
        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWithPrint) As Boolean

            With objInfo
                ' Compared as exact ordinal text, not through IsEnable.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' Sets the same value that the field initializer gives a new instance.
        ''' </summary>
        Public Sub SetDefault()
            ''defaultは"Off"
            myEnable = ComOnOffEnabledOff
        End Sub


#Region "Property"
        ''' <summary>
        ''' Text equal to the On constant reads as True, and any other text, including an empty
        ''' string, reads as False. The setter always writes one of the two constants.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If

            End Set
        End Property

#End Region


    End Class
End Namespace
