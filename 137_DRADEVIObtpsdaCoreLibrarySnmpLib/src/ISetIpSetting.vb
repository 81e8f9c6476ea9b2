' Contract for building SNMP requests that either apply a static IP, subnet and gateway setting or
' enable automatic address assignment, with the values held in the properties and the outcome
' reported through Result.
Imports Lextm.SharpSnmpLib

''' <summary>
''' 静的IP設定SNMP照会用インタフェース
''' </summary>
Public Interface ISetIpSetting

    ''' <summary>
    ''' 静的IP設定ＳＮＭＰ用リクエストを生成する
    ''' </summary>
    ''' <param name="index">照会対象機種のインデックス</param>
    ''' <param name="variables">設定対象ＳＮＭＰObjectID部</param>
    Sub SetIpRequest(ByVal index As Integer, _
                     ByRef variables As List(Of Variable))

    Function GetItemName(ByVal index As Integer) As String
    ''' <summary>
    ''' IP自動設定有効化設定用ＳＮＭＰリクエストを生成する
    ''' </summary>
    Sub SetBootProtocolAutoRequest(ByRef variables As List(Of Variable))

    Property Result() As Boolean

    Property SysOID() As String
    Property IP() As String
    Property Subnet() As String
    Property Gateway() As String
    Property BootProtocolEnable() As Integer
    Property IsBootProtocolAuto() As Boolean

    ReadOnly Property SetCount() As Integer
End Interface
