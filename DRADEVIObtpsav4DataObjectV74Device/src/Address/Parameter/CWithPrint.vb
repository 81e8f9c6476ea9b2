' Holds a single on/off switch for the WithPrint setting, stored as the text On or Off so that
' XmlSerializer writes it under the type name WithPrint. Enable is the serialized string, and
' IsEnable is a Boolean view over it that the XML ignores. The constructor and SetDefault both
' start it at Off, and Copy and Equals work on the raw text.
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 同時印刷設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="WithPrint")> _
    Public Class CWithPrint
#Region "定数定義"

        ''' <summary>
        ''' OnOffEnabled OFF
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOff As String = "Off"

        ''' <summary>
        ''' OnOffEnabled ON
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOn As String = "On"

#End Region

#Region " メンバ "
        ''' <summary>
        ''' 使用するか
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String
#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' 使用するか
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

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The default is the Off constant, so IsEnable reads False on a new instance.
            MyBase.New()
            ' ''デフォルト値をセット
            myEnable = ComOnOffEnabledOff
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWithPrint
            ' Copies the raw text, so a non-standard value such as on is kept as is.
            Dim objInfo As New CWithPrint()
            objInfo.Enable = Me.Enable
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            Dim objCompareInfo As CWithPrint
            objCompareInfo = CType(objInfo, CWithPrint)

            ' objInfo must not be Nothing. The stored text is compared exactly, so Off and an
            ' empty string differ even though IsEnable reads both as False.
            With objCompareInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            objCompareInfo = Nothing
            Return True

        End Function
#End Region

#Region " SetDefault メソッド "
        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same value as the constructor; keep the two in step.
            myEnable = ComOnOffEnabledOff
        End Sub
#End Region

#Region " XMLシリアル化用"

        ''' <summary>
        ''' 使用するか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact, case-sensitive text On reads as True; any other value, including
                ' Nothing, reads as False.
                If Me.myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores one of the two constants.
                If Value Then
                    Me.myEnable = ComOnOffEnabledOn
                Else
                    Me.myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property

#End Region
    End Class

End Namespace
