' Holds a single On/Off switch as text, with IsEnable as a Boolean view of the same field that
' XmlSerializer skips. Copy and Equals act on that one string. IsEnable's getter treats a missing
' value as "Off" and writes that back, so the text and the Boolean never disagree after a read.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlType gives this class the XML type name DeepSleep, so the serialized name does not follow
    ''' the class name.
    ''' </summary>
    <XmlType("DeepSleep")> _
    Public Class CDeepSleep

#Region "Field"
        Private myEnable As String
#End Region

#Region "定数項目(コメント読み上げ)"
        ''' <summary>オン</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>オフ</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>
        ''' ディープスリープ機能の使用
        ''' </summary>
        ''' <value> On/Off </value>
        ''' <returns>On/Off</returns>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starting at COMMON_OFF keeps Equals from meeting a Nothing Enable on a fresh object.
            myEnable = COMMON_OFF
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDeepSleep
            Dim objNew As New CDeepSleep

            With objNew
                .Enable = Me.Enable
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeepSleep) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive, so "off" and "Off" differ. A null
                ' objInfo or a Nothing Enable on this side throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Function"
        ''' <summary>
        ''' ディープスリープ機能の有効：True 無効：False
        ''' </summary>
        ''' <value>True:On / False:Off</value>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
            Get
                ' Null or empty is rewritten to "Off" in the field itself, so after this read
                ' Enable also returns "Off".
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; any other text, such as "ON", gives False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
