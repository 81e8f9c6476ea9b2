''' <summary>
''' SNMPから取得した装置情報格納クラス
''' </summary>
''' <remarks></remarks>
Public Class CSNMPDevice
    '-- ブロードキャストで収得する値
    Public IPAddress As String      'IPアドレス
    Public SysOID As String         'OID使用機種判定用
    Public SysName As String        'system.sysName.0
    Public SysDescription As String 'system.sysDescription.0
    Public MacAddress As String     'Macアドレス
    ''' <summary>
    ''' Starts as an empty table from the constructor, so callers can add MIB values without
    ''' creating it first.
    ''' </summary>
    Public MibData As Hashtable     'MIB収得値

    Public OapPortNo As Integer
    ''2019/09 add
    Public OapIsSsl As Boolean

    '-- スレッドより取得する値
    Public OpenApiVersionList As String
    Public SysLocation As String

    '-----------------------------------------------------
    Public Sub New()
        MibData = New Hashtable()
    End Sub

    '-----------------------------------------------------
    Public Overrides Function ToString() As String
        Return String.Format("{0}({1})", _
            IPAddress, _
            MacAddress _
        )
    End Function
    '-----------------------------------------------------
End Class
