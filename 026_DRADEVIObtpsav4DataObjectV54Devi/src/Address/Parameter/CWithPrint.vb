' Holds one On/Off print switch as a string for XML serialization under the type name WithPrint,
' with IsEnable as an XML-ignored Boolean view of the same field. The constructor and SetDefault
' both set the switch to "Off", while Copy and Equals work on the raw string.
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint

        ''' <summary>On/Off：Off</summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>On/Off：On</summary>
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>
        ''' Set to the Off constant by the constructor; the Enable setter accepts any text, not only
        ''' the two constants.
        ''' </summary>
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Sub New()
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CWithPrint
            Dim wRetWork As New CWithPrint

            With wRetWork
                .Enable = Me.Enable
            End With

            Return wRetWork

        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "on" and "On" are treated as
                ' different values.
                If Me.Enable.Equals(.Enable) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>Enableプロパティのbool化</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact On constant reads as True; any other stored text, including "on",
                ' reads as False.
                If Me.myEnable = ComOnOffEnabledOn Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so a value set here serializes as "On" or
                ' "Off".
                If value Then
                    Me.myEnable = ComOnOffEnabledOn
                Else
                    Me.myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property

    End Class

End Namespace
