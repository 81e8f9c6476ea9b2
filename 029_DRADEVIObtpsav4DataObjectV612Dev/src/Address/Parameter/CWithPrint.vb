' Holds a single on/off setting stored as the string "On" or "Off", starting at "Off". The string
' property Enable is what XmlSerializer writes, while IsEnable, excluded from XML, maps it to a
' Boolean. Copy, Equals and SetDefault work on the raw string.
Namespace Address.Parameter

    ''' <summary>
    ''' 同時印刷
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("WithPrint")> _
Public Class CWithPrint

#Region "定数"

        ''' <summary>無効</summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>有効</summary>
        Public Const ComOnOffEnabledOn As String = "On"

#End Region

#Region "メンバー変数"

        ''' <summary>有効</summary>
        Private myEnable As String = ComOnOffEnabledOff

#End Region

#Region "公開プロパティー"
        ''' <summary>有効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' No check is made, so any text can be stored; only IsEnable interprets it.
                myEnable = Value
            End Set
        End Property

#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWithPrint
            'コピー先インスタンス
            Dim InstanceData As New CWithPrint
            'コピー処理実行
            With InstanceData
                .Enable = Me.Enable
            End With
            Return InstanceData
        End Function
#End Region

#Region "等価比較"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            ' objInfo must not be Nothing. The raw strings are compared, so "Off" and "" differ
            ' even though IsEnable reads both as False.
            Dim Comparing As CWithPrint = objInfo          '比較対象

            '等価比較
            If Not Me.Enable.Equals(Comparing.Enable) Then Return (False)

            Return (True)
        End Function
#End Region

#Region "SetDefault"
        ''' <summary>
        ''' 初期データセット
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same value as the field initializer, so a reset object matches a newly constructed
            ' one under Equals.
            Me.myEnable = ComOnOffEnabledOff
        End Sub
#End Region

#Region "IsEnable"
        ''' <summary>有効</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' True only for ComOnOffEnabledOn; every other value, including Nothing and "",
                ' gives False.
                Select Case myEnable
                    Case ComOnOffEnabledOn
                        Return (True)
                    Case Else
                        Return (False)
                End Select
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores one of the two constants, whatever text was there before.
                If Value = True Then
                    Me.myEnable = ComOnOffEnabledOn
                Else
                    Me.myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
