Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 蓄積機能設定情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CStorageFuncSetting

#Region " Constants "

        ''' <summary>
        ''' Values the Enable string is expected to hold. IsEnable only ever writes ENABLE_ON or
        ''' ENABLE_OFF and never writes Enable_Unidentified.
        ''' </summary>
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"
        Public Const Enable_Unidentified As String = "Unidentified"

#End Region


#Region " Fields "

        ''' <summary>
        ''' Starts as "", which matches none of the constants above, so IsEnable reads False until
        ''' Enable is set.
        ''' </summary>
        Private myEnable As String = "" '使用設定
        Private myDeleteAfterPrint As String = "" '印刷後自動削除
        ''' <summary>
        ''' Created here so Copy and Equals can dereference it on a new instance. Assigning Nothing
        ''' through DocDeleteTime makes both of them throw.
        ''' </summary>
        Private myDocDeleteTime As New CDocDeleteTime     '文書の自動削除

#End Region

#Region " Properties "

        ''' <summary>
        ''' 使用有無
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷後自動削除
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeleteAfterPrint() As String
            Get
                DeleteAfterPrint = myDeleteAfterPrint
            End Get
            Set(ByVal Value As String)
                myDeleteAfterPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' 文書の自動削除
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DocDeleteTime() As CDocDeleteTime
            Get
                Return myDocDeleteTime
            End Get
            Set(ByVal value As CDocDeleteTime)
                myDocDeleteTime = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピーを生成します。
        ''' </summary>
        ''' <returns>生成されたコピーを返します。</returns>
        ''' <remarks>
        ''' Create:2009/10/07
        ''' </remarks>
        Public Function Copy() As CStorageFuncSetting

            Dim objNew As New CStorageFuncSetting

            With objNew
                .Enable = Me.Enable
                .DeleteAfterPrint = Me.DeleteAfterPrint
                ' Calls DocDeleteTime.Copy() so the copy does not share the child reference.
                .DocDeleteTime = Me.DocDeleteTime.Copy()
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' 同一性を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクトを指定します。</param>
        ''' <returns>同一であればTrueを返します。</returns>
        ''' <remarks>
        ''' Create:2009/10/07
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CStorageFuncSetting) As Boolean

            ' objInfo must not be Nothing. String.Equals is ordinal and case-sensitive, so "on"
            ' does not match "On".
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.DeleteAfterPrint.Equals(.DeleteAfterPrint) = False Then Return False
                If Me.DocDeleteTime.Equals(.DocDeleteTime) = False Then Return False
            End With
            Return True
        End Function

#End Region

#Region " Property "

        ''' <summary>
        ''' 使用有無を Boolean で取得・設定する
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The match is exact and case-sensitive, so "Off", "Unidentified" and "" all give
                ' False.
                If myEnable = ENABLE_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = ENABLE_ON
                Else
                    myEnable = ENABLE_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
