' Holds RDS modem and controller values as two strings, with Copy for an independent instance and
' Equals for comparing both fields. Both start as empty strings, so a new instance can be compared
' straight away.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' RDS状態を管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CRds

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myModem As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myController As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' モデム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Modem() As String
            Get
                ' Kept as given; no format or range is enforced, so any text, including Nothing,
                ' is accepted.
                Return myModem
            End Get
            Set(ByVal value As String)
                myModem = value
            End Set
        End Property

        ''' <summary>
        ''' コントローラー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Controller() As String
            Get
                Return myController
            End Get
            Set(ByVal value As String)
                myController = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRds
            ' Strings are immutable, so field assignment is enough for a duplicate that shares
            ' nothing mutable.
            Dim mySelf As New CRds
            With mySelf
                .Modem = Me.Modem
                .Controller = Me.Controller
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean
            ' Modem is compared first and Controller second, and the first ordinal difference
            ' returns False. A Nothing argument, or a Nothing field on this side, throws.
            With objInfo
                If Me.Modem.Equals(.Modem) = False Then
                    Return False
                End If
                If Me.Controller.Equals(.Controller) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
