Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' PC-Faxを使用する設定クラスです.
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="PCFaxSendSetting")> _
    Public Class CPCFaxSendSetting

        ''' <summary>
        ''' PC-Faxを使用する設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"

        ''' <summary>
        ''' PC-Faxを使用する設定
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
        ''' <summary>
        ''' Defaults to "Off". The attribute on the class sets the XML type name to PCFaxSendSetting
        ''' instead of the class name.
        ''' </summary>
        Private myEnable As String = Common_Off

        Public Function Copy() As CPCFaxSendSetting
            Dim obj As New CPCFaxSendSetting

            With obj
                .Enable = Me.Enable
            End With

            Return obj
        End Function

        ''' <summary>
        ''' Enable must not be Nothing here. Only the IsEnable getter repairs a Nothing or empty
        ''' value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPCFaxSendSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable rewrites a Nothing or empty Enable to "Off". A read can
                ' therefore change what Enable, Equals and the XML show.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = Common_Off
                End If
                ' Only the exact text "On" is True.
                If myEnable.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = Common_On
                Else
                    myEnable = Common_Off
                End If
            End Set
        End Property
    End Class
End Namespace
