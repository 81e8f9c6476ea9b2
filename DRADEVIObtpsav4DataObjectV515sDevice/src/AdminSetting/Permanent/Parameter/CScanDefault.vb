Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "ScanDefault", so stored XML depends on this name and not on
''' the class name.
''' </summary>
<XmlType(TypeName:="ScanDefault")> _
Public Class CScanDefault
#Region "Member Variable"
    Private mySendDetailMode As CSendDetailModeDefault = New CSendDetailModeDefault
#End Region

#Region "Property Set/Get"
    ''' <summary>Default and Upper limit in Send Detailed Settings</summary>
    ''' <value>CSendDetailModeDefault型の設定値</value>
    ''' <returns>CSendDetailModeDefault型の設定値</returns>
    Public Property SendDetailMode() As CSendDetailModeDefault
        Get
            Return mySendDetailMode
        End Get
        Set(ByVal Value As CSendDetailModeDefault)
            mySendDetailMode = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CScanDefault
        Dim rtn As New CScanDefault

        With rtn
            ' Copies through SendDetailMode.Copy, so SendDetailMode must not be Nothing here, and
            ' likewise in Equals.
            .SendDetailMode = SendDetailMode.Copy()
        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CScanDefault) As Boolean
        With objInfo
            ' Delegates to SendDetailMode.Equals, and objInfo must not be Nothing.
            If Not SendDetailMode.Equals(.SendDetailMode) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
