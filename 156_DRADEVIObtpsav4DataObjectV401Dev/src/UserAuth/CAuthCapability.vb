' Holds a device's user-authentication capability limit, the maximum number of entries, as a
' string, with Copy and a field-by-field Equals for XML-serialized configuration data.
Imports System.Xml.Serialization
Namespace UserAuth
<XmlType(Namespace:="DataObjectV401.Device.UserAuth")> _
Public Class CAuthCapability

#Region "Declaration"
    ''' <summary>
    ''' 登録可能な最大件数
    ''' </summary>
    ''' <remarks></remarks>
    Private myMaxEntry As String = "0"
#End Region

#Region "Property"
    ''' <summary>
    ''' 登録可能な最大件数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxEntry() As String
        Get
            Return myMaxEntry
        End Get
        Set(ByVal Value As String)
            myMaxEntry = Value
        End Set
    End Property
#End Region

#Region "Function"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAuthCapability
        Dim rtnObj As New CAuthCapability
        With rtnObj
            .MaxEntry = Me.MaxEntry
        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean

        With objInfo
            ' Ordinal string comparison, so "10" and "010" differ even though the numbers match.
            ' objInfo and both MaxEntry values must not be Nothing.
            If Not Me.MaxEntry.Equals(.MaxEntry) Then Return False

        End With

        Return True

    End Function
#End Region
End Class
End Namespace
