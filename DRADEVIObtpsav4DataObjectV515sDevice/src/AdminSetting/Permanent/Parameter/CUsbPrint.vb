' Holds the USB print on/off setting as the string Enable, which is what gets serialized, and
' exposes it as the Boolean IsEnable, which XmlIgnore keeps out of the XML. Copy and Equals work
' on the raw string, not on the Boolean view.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' USBプリント設定情報
    ''' </summary>
    Public Class CUsbPrint

#Region "Members"
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"
        ''' <summary>
        ''' Starts as "Off", so a new instance reads IsEnable as False.
        ''' </summary>
        Private myEnable As String = FUNC_STAUS_OFF
#End Region

#Region "Properties"
        ''' <summary>動作設定</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
#End Region

#Region "Functions"
        ''' <summary>
        ''' 新規インスタンスを生成します
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CUsbPrint
            Dim objNewInstance As New CUsbPrint
            With objNewInstance
                .Enable = Me.Enable
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CUsbPrint) As Boolean
            With objInfo
                ' This is a raw string compare: "On" and "on" are unequal here, although IsEnable
                ' reads True for both.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' USBプリントの設定状況を判定します。
        ''' </summary>
        ''' <value>true:あり, false：なし。</value>
        ''' <returns>真、偽</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" counts as disabled; "", "off" or any other text reads
                ' as True.
                If Me.myEnable = CUsbPrint.FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through IsEnable normalizes the stored text to exactly "On" or "Off".
                If Value Then
                    Me.myEnable = CUsbPrint.FUNC_STAUS_ON
                Else
                    Me.myEnable = CUsbPrint.FUNC_STAUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
