' Holds whether Bonjour is used, and the Bonjour name, for XmlSerializer under the type name
' Bonjour, with Copy and Equals working field by field. Enable is stored as the text "True" or
' "False". IsEnable is kept out of the XML and converts between that text and a Boolean.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Bonjourクラス
    ''' </summary>
    <XmlType("Bonjour")> _
    Public Class CBonjour
        ''' <summary>
        ''' The default "False" is text that IsEnable's getter can convert. Equals compares
        ''' ordinally, so "false" and "False" differ.
        ''' </summary>
        Private myEnable As String = "False"
        Private myBonjourName As String = ""

        ''' <summary>
        ''' 利用するか
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' Bonjour名
        ''' </summary>
        Public Property BonjourName() As String
            Get
                Return Me.myBonjourName
            End Get
            Set(ByVal value As String)
                Me.myBonjourName = value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CBonjour
            Dim mySample As New CBonjour
            With mySample
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' objInfo and Me's two strings must not be Nothing, while a Nothing on objInfo's side
            ' just gives False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.BonjourName.Equals(.BonjourName) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the setting is written once, as
        ''' Enable. The getter relies on VB's implicit string-to-Boolean conversion, so myEnable
        ''' must hold text that conversion accepts, such as "True" or "False". The setter writes
        ''' True as "True" and False as "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
    End Class
End Namespace
