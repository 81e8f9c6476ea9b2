' Groups the Enable and UseKey strings with a CKeyList of CKey entries, in the InterfaceSetting
' XML namespace. Copy rebuilds the key list through CKeyList.Copy, which clones each key, and
' Equals leaves the list comparison to CKeyList.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep
#Region "Members"
        Private myEnable As String = ""
        ''' <summary>
        ''' UseKey is plain text; nothing checks that it matches an Index in KeyList.
        ''' </summary>
        Private myUseKey As String = ""
        ''' <summary>
        ''' The list is created up front so that Copy and Equals can dereference KeyList; setting it
        ''' to Nothing makes Copy raise NullReferenceException.
        ''' </summary>
        Private myKeyList As New CKeyList
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property UseKey() As String
            Get
                Return myUseKey
            End Get
            Set(ByVal Value As String)
                myUseKey = Value
            End Set
        End Property
        Public Property KeyList() As CKeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                myKeyList = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Public Function"
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CWep
            Dim myCopy As New CWep
            With myCopy
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                ' This yields a new list of new CKey objects, so adding, removing or editing keys
                ' on the copy leaves this instance unchanged.
                .KeyList = Me.KeyList.Copy()
            End With
            Return (myCopy)
        End Function
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
            ' objInfo must not be Nothing. After the two strings are checked, CKeyList.Equals
            ' returns False for a Nothing list, a different count, or any key that differs at the
            ' same position.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.UseKey.Equals(.UseKey)) Then
                    Return (False)
                End If
                If (Not Me.KeyList.Equals(.KeyList)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
