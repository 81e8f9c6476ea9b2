' Holds one reference-group licence entry as two strings, a group number and an On/Off switch,
' which are the values written when the class is serialized to XML under the type name
' ReferLicenceGroup. The constructor and SetDefault both put the fields back to "1" and "Off".
' Copy and Equals work on the two strings, and IsEnable gives a Boolean view over the same Enable
' field.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlType(TypeName:="ReferLicenceGroup")>
    Public Class CUserReferLicenceGroup
        Private myReferGroupNo As String = "1"
        Private myEnable As String = "Off"

        ''' <summary>
        ''' [メソッド]グループNo(1or2or3)<br/>
        ''' </summary>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>
        ''' [メソッド]ユーザー制別限の有効無効(Off / On)<br/>
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' [メソッド]コンストラクタ<br/>
        ''' </summary>
        Public Sub New()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' [メソッド]コピー<br/>
        ''' </summary>
        Public Function Copy() As CUserReferLicenceGroup
            Dim instance As New CUserReferLicenceGroup()
            instance.ReferGroupNo = Me.ReferGroupNo
            instance.Enable = Me.Enable
            Return instance
        End Function

        ''' <summary>
        ''' [メソッド]比較処理<br/>
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as different;
            ' objInfo must not be Nothing, or reading its ReferGroupNo throws a
            ' NullReferenceException.
            If Me.ReferGroupNo.Equals(objInfo.ReferGroupNo) = False Then Return False
            If Me.Enable.Equals(objInfo.Enable) = False Then Return False

            Return True
        End Function

        ''' <summary>
        ''' [メソッド]デフォルト設定<br/>
        ''' </summary>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' [メソッド](IsEnable <==> Enable変換)<br/>
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact string "Off" reads as False; any other stored value, such as
                ' "on", "" or "1", reads as True, while the setter writes only "On" or "Off". The
                ' property is left out of XML, so only Enable is stored.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
