' Holds the Bonjour on/off flag and the Bonjour name as text, with a copy, an exact comparison and
' a Boolean view of the flag that is left out of XML.
Namespace AdminSetting.Network
''' <summary>
''' Bonjour設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CBonjour
    ''' <summary>
    ''' Bonjourサービスを利用する/利用しない
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = "False"
    ''' <summary>
    ''' Defaults to "False". IsEnable converts this text, so text VB cannot turn into a Boolean
    ''' makes reading IsEnable throw.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
    ''' <summary>
    ''' Bonjour名
    ''' </summary>
    ''' <remarks></remarks>
    Private myBonjourName As String = ""
    Public Property BonjourName() As String
        Get
            Return Me.myBonjourName
        End Get
        Set(ByVal value As String)
            myBonjourName = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CBonjour
        Dim newObj As New CBonjour
        With newObj
            .Enable = Me.Enable
            .BonjourName = Me.BonjourName
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CBonjour) As Boolean
        With objInfo
            ' Checks Enable, then BonjourName, with ordinal, case-sensitive String.Equals, and
            ' objInfo must not be Nothing. As a result, "False" and "false" count as different
            ' here even though IsEnable reads both as False.
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.BonjourName.Equals(.BonjourName) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' Bonjourサービス有効無効（bool型）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' "True" and "False" convert in any letter case and numeric text converts by value,
            ' while an empty string throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "True" or "False", either of which converts back without error.
            myEnable = CType(Value, String)
        End Set
    End Property

End Class
End Namespace
