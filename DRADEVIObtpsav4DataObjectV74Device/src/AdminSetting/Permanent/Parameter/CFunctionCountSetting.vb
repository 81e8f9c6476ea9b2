' Keeps a single send setting as the string "On" or "Off" for XML serialization. An IsSendSetting
' Boolean view, ignored by the serializer, maps to and from those two constants. The field starts
' at "Off" through its initializer, which is why the empty constructor needs no body. Copy copies
' the string, and Equals compares it ordinally and case-sensitively.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    <Serializable()> _
    Public Class CFunctionCountSetting
#Region "Variable"
        ''' <summary>
        ''' The initializer runs as part of construction, so every new instance, including one made
        ''' by the XML deserializer through the parameterless constructor, starts at "Off" until a
        ''' value is read in.
        ''' </summary>
        Private mySendSetting As String = Common_Off
#End Region

#Region "Const"
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
#End Region

#Region "Property"
        Public Property SendSetting() As String
            Get
                Return mySendSetting
            End Get
            Set(ByVal Value As String)
                mySendSetting = Value
            End Set
        End Property
#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CFunctionCountSetting
            Dim objKeep As New CFunctionCountSetting()

            With objKeep
                .SendSetting = Me.SendSetting
            End With
            Return objKeep
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFunctionCountSetting) As Boolean
            With objInfo
                If Me.SendSetting.Equals(.SendSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Split Property"
        <XmlIgnore()> Public Property IsSendSetting() As Boolean
            Get
                ' Nothing or "" is rewritten to "Off" in the field itself, so reading the Boolean
                ' also changes what SendSetting returns afterwards.
                If String.IsNullOrEmpty(mySendSetting) Then
                    mySendSetting = Common_Off
                End If
                ' Only an exact "On" gives True; "on", "Off" or any other text gives False.
                If mySendSetting.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, never the Boolean's own text such as "True" or
                ' "False".
                If value Then
                    mySendSetting = Common_On
                Else
                    mySendSetting = Common_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
