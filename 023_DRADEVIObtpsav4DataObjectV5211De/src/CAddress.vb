' Gathers seven parts from the Address namespace into one object for XML serialization, in the
' namespace named by XmlType: the AbbrCollection, GroupAbbrCollection and ProgramKeyCollection
' lists, one CAddressConfiguration for each of them, and a CDefulatAddressSetting. Each part is
' created along with the object. Copy rebuilds the whole object by asking every part for its own
' Copy. Equals asks every part to compare itself with the matching part of the argument and stops
' at the first difference.
Imports System.Xml.Serialization

'*****************************************************************************
'*　機能：アドレス帳説定数（カテゴリ分け番号1見）
'*****************************************************************************
<XmlType(Namespace:="DataObjectV5211.Device")> _
Public Class CAddress
#Region "Field"
    '----------------------------------------------
    ' AbbrCollection
    '----------------------------------------------
Private myAbbrCollection As New Address.CAbbrCollection()
''' <summary>
''' All seven members are created as new objects with the instance, so Copy and Equals can call them
''' without a Nothing check. Assigning Nothing to one makes those calls throw.
''' </summary>
Public Property AbbrCollection() As Address.CAbbrCollection
Get
Return myAbbrCollection
End Get
Set(ByVal value As Address.CAbbrCollection)
myAbbrCollection = value
End Set
    End Property

    '----------------------------------------------
    ' GroupAbbrCollection
    '----------------------------------------------
Private myGroupAbbrCollection As New Address.CGroupAbbrCollection()
Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
Get
Return myGroupAbbrCollection
End Get
Set(ByVal value As Address.CGroupAbbrCollection)
myGroupAbbrCollection = value
End Set
    End Property

    '----------------------------------------------
    ' ProgramKeyCollection
    '----------------------------------------------
Private myProgramKeyCollection As New Address.CProgramKeyCollection()
Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
Get
Return myProgramKeyCollection
End Get
Set(ByVal value As Address.CProgramKeyCollection)
myProgramKeyCollection = value
End Set
    End Property

    '----------------------------------------------
    ' AbbrConfiguration
    '----------------------------------------------
Private myAbbrConfiguration As New Address.CAddressConfiguration()
''' <summary>
''' The three configuration members share the CAddressConfiguration type but are separate objects,
''' each paired with one collection by name.
''' </summary>
Public Property AbbrConfiguration() As Address.CAddressConfiguration
Get
Return myAbbrConfiguration
End Get
Set(ByVal value As Address.CAddressConfiguration)
myAbbrConfiguration = value
End Set
    End Property

    '----------------------------------------------
    ' GroupAbbrConfiguration
    '----------------------------------------------
Private myGroupAbbrConfiguration As New Address.CAddressConfiguration()
Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
Get
Return myGroupAbbrConfiguration
End Get
Set(ByVal value As Address.CAddressConfiguration)
myGroupAbbrConfiguration = value
End Set
    End Property

    '----------------------------------------------
    ' ProgramKeyConfiguration
    '----------------------------------------------
Private myProgramKeyConfiguration As New Address.CAddressConfiguration()
Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
Get
Return myProgramKeyConfiguration
End Get
Set(ByVal value As Address.CAddressConfiguration)
myProgramKeyConfiguration = value
End Set
    End Property

    '----------------------------------------------
    ' DefulatAddressSetting
    '----------------------------------------------
Private myDefulatAddressSetting As New Address.CDefulatAddressSetting()
Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
Get
Return myDefulatAddressSetting
End Get
Set(ByVal value As Address.CDefulatAddressSetting)
myDefulatAddressSetting = value
End Set
End Property
#End Region

''' <summary>
''' The empty public parameterless constructor keeps the type creatable by XmlSerializer. The field
''' initializers do all the setup.
''' </summary>
Public Sub New()
End Sub

'****************************************************************************
' オブジェクトのコピーを作成するメソッド
'
' In：なし
' Ret：コピーされたインスタンス
'****************************************************************************
Public Function Copy() As CAddress

' CopyTo a new instance 
Dim instance As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress

' Each part supplies its own Copy, so how deep the copy goes depends on those types. The instance
' itself is new and receives every part's Copy result.
With instance
.AbbrCollection = AbbrCollection.Copy()
.GroupAbbrCollection = GroupAbbrCollection.Copy()
.ProgramKeyCollection = ProgramKeyCollection.Copy()
.AbbrConfiguration = AbbrConfiguration.Copy()
.GroupAbbrConfiguration = GroupAbbrConfiguration.Copy()
.ProgramKeyConfiguration = ProgramKeyConfiguration.Copy()
.DefulatAddressSetting = DefulatAddressSetting.Copy()
End With

' return new instance
Return instance
End Function

Public Function Equals(ByVal objInfo As CAddress) As Boolean
With objInfo
' Parts are compared in declaration order, and the first mismatch returns False. objInfo must not
' be Nothing, since its members are read directly.
If Not (Me.AbbrCollection.Equals(.AbbrCollection)) Then
	Return False
End If
If Not (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection)) Then
	Return False
End If
If Not (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection)) Then
	Return False
End If
If Not (Me.AbbrConfiguration.Equals(.AbbrConfiguration)) Then
	Return False
End If
If Not (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration)) Then
	Return False
End If
If Not (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration)) Then
	Return False
End If
If Not (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting)) Then
	Return False
End If
End With

' All seven parts reported equal.
Return True
End Function
End Class
