' Keeps two string settings plus an owned list of key entries, and is marked for XML
' serialization. Copy deep-copies the list through CKeyList.Copy, so the copy shares no key
' objects. Equals hands the list comparison to CKeyList.Equals, which requires the same count and
' the same key values in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>Wep クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            myEnable = ""
            myUseKey = ""
            ' Creating an empty list here lets Copy and Equals call into KeyList on a new
            ' instance; two new instances compare equal because their empty lists do.
            myKeyList = New CKeyList
        End Sub

#End Region


#Region "properties"

        '/// <summary>
        '/// プロパティー(Enable)
        '/// </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        '/// <summary>
        '/// プロパティー(UseKey)
        '/// </summary>
        Public Property UseKey() As String
            Get
                Return myUseKey
            End Get
            Set(ByVal Value As String)
                myUseKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored apart from KeyList; nothing here checks UseKey against the list's entries.
        ''' </summary>
        Private myUseKey As String

        '/// <summary>
        '/// プロパティー(KeyList)
        '/// </summary>
        Public Property KeyList() As CKeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                myKeyList = Value
            End Set
        End Property
        Private myKeyList As CKeyList

#End Region


#Region "public function"


        ''' <summary>
        ''' KeyList.Copy duplicates each key, so editing keys on the copy never changes this
        ''' instance; KeyList must be non-Nothing here.
        ''' </summary>
        Public Overloads Function Copy() As CWep
            Dim myCopyInstance As CWep

            myCopyInstance = New CWep()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Enable = Enable
                .UseKey = UseKey
                .KeyList = KeyList.Copy
            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' If objInfo.KeyList is Nothing, the list comparison returns False; keys in a different
        ''' order also compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean

            With objInfo
                ' テーブルから取得した順に設定してください
                If Enable.Equals(.Enable) = False Then Return False
                If UseKey.Equals(.UseKey) = False Then Return False
                If KeyList.Equals(.KeyList) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
