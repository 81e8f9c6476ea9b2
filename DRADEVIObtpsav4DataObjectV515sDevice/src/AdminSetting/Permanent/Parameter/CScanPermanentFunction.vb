Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "Function", and stored XML depends on that name.
''' </summary>
<XmlType(TypeName:="Function")> _
Public Class CScanPermanentFunction
#Region "Member Variable"
    Private myRealTwainDefault As CRealTwainDefault = New CRealTwainDefault
#End Region

#Region "Property Set/Get"
    ''' <summary>Scan Default in Real TWAIN Driver</summary>
    ''' <value>CRealTwainDefault型の設定値</value>
    ''' <returns>CRealTwainDefault型の設定値</returns>
    Public Property RealTwainDefault() As CRealTwainDefault
        Get
            Return myRealTwainDefault
        End Get
        Set(ByVal Value As CRealTwainDefault)
            myRealTwainDefault = Value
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
    Public Function Copy() As CScanPermanentFunction
        Dim rtn As New CScanPermanentFunction

        With rtn
            ' RealTwainDefault must not be Nothing when copying or comparing, because both call
            ' methods on it.
            .RealTwainDefault = RealTwainDefault.Copy()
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
    Public Overloads Function Equals(ByVal objInfo As CScanPermanentFunction) As Boolean
        With objInfo
            ' Delegates to RealTwainDefault.Equals, and objInfo must not be Nothing.
            If Not RealTwainDefault.Equals(.RealTwainDefault) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
