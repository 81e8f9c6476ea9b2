' Describes PDF encryption settings: a level string, an open password and a nested
' CAuthorizeSetting, all serializable to XML. Copy gives the new instance the object returned by
' AuthorizeSetting.Copy() rather than the same reference. Equals checks the two strings first and
' then delegates to CAuthorizeSetting.Equals. SetDefault touches only the level, so the password
' and the nested setting keep their current values.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CEncipherPdfSetting
        Private myEncipherLevel As String                 ' EncipherLevel
        Private myOpenPassword As String                 ' OpenPassword
        Private myAuthorizeSetting As CAuthorizeSetting       ' AuthorizeSetting

        '// UPD 2013/04/10 for V3.6 --S
        Public Const EncipherLevel_None As String = "None"
        ''' <summary>
        ''' These, with EncipherLevel_None above, are the known level strings, but EncipherLevel is
        ''' a plain String property and its setter does not enforce them.
        ''' </summary>
        Public Const EncipherLevel_Level1 As String = "Level1"
        Public Const EncipherLevel_Level3 As String = "Level3"
        Public Const EncipherLevel_Unidentified As String = "Unidentified"
        '// UPD 2013/04/10 for V3.6 --E

        Public Property EncipherLevel() As String
            Get
                Return myEncipherLevel
            End Get
            Set(ByVal value As String)
                myEncipherLevel = value
            End Set
        End Property

        Public Property OpenPassword() As String
            Get
                Return myOpenPassword
            End Get
            Set(ByVal value As String)
                myOpenPassword = value
            End Set
        End Property

        Public Property AuthorizeSetting() As CAuthorizeSetting
            Get
                Return myAuthorizeSetting
            End Get
            Set(ByVal value As CAuthorizeSetting)
                myAuthorizeSetting = value
            End Set
        End Property

        ''' <summary>
        ''' A new instance has level None, an empty password and a fresh CAuthorizeSetting, so Copy
        ''' and Equals can call into AuthorizeSetting without a Nothing check.
        ''' </summary>
        Public Sub New()
            '// UPD 2013/04/10 for V3.6 --S
            myEncipherLevel = EncipherLevel_None
            '// UPD 2013/04/10 for V3.6 --E
            myOpenPassword = ""
            myAuthorizeSetting = New CAuthorizeSetting()
        End Sub

        Public Function Copy() As CEncipherPdfSetting
            Dim cInfo As New CEncipherPdfSetting

            With cInfo
                .EncipherLevel = EncipherLevel
                .OpenPassword = OpenPassword
                .AuthorizeSetting = AuthorizeSetting.Copy()
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Level and password are compared ordinally and case-sensitively. The nested comparison
        ''' runs only when both match, and it throws NullReferenceException if this instance's
        ''' AuthorizeSetting was set to Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEncipherPdfSetting) As Boolean
            With objInfo

                If (EncipherLevel.Equals(.EncipherLevel) = False) Then                ' EncipherLevel
                    Return False
                ElseIf (OpenPassword.Equals(.OpenPassword) = False) Then                ' OpenPassword
                    Return False
                ElseIf (AuthorizeSetting.Equals(.AuthorizeSetting) = False) Then                ' AuthorizeSetting
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        Public Sub SetDefault()
            '// UPD 2013/04/10 for V3.6 --S
            myEncipherLevel = EncipherLevel_None
            '// UPD 2013/04/10 for V3.6 --E
        End Sub


    End Class

End Namespace
