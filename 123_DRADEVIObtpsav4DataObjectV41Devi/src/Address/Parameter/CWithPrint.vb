' Holds one On/Off switch as text, serialized to XML as WithPrint, with IsEnable as a Boolean view
' that is left out of the XML.
Option Explicit On

Namespace Address.Parameter
    '
    ' WithPrintオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint
        Private myEnable As String

        ''' <summary>
        ''' The only texts that the constructor, SetDefault and the IsEnable setter write; the
        ''' Enable setter accepts anything.
        ''' </summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Sub New()
            ' Starts Off, so IsEnable reads False on a new instance.
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CWithPrint
            Dim objInfo As New CWithPrint

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                ' Raw text is compared, so two objects whose IsEnable values are both False can
                ' still differ, for example "Off" against an empty string.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only "On" gives True; every other value, Nothing included, gives False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
    End Class
End Namespace
