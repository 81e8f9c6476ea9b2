' Builds a table of definition items for a fixed list of keys from a schema described by a WSDL
' file, then checks string values against those items. Init must run after construction. It loads
' the schemas under the root element through CDescriptionDataInfo.SearchSehemas, finds for each
' key the leaf element whose dotted path equals the key, wraps that element in a CDefineItem, and
' seeds ValueTable with "". DoCheck and chkLatin look up the key's item and hand the real work to
' CommonCheck, then copy the item's ErrorStatus and ErrorFormatPatternValue into their ByRef
' outputs. The shared password helpers test a password against the largest minimum length required
' by any target device, with 8 as the floor.
Imports System

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace DataCheck

Public Class CValidator

#Region "メンバー変数宣言"
    ''' <summary>
    ''' Path handed to CDescriptionDataInfo in Init; nothing is read until Init runs.
    ''' </summary>
    Private m_wsdlPath As String
    ''' <summary>
    ''' Name of the root element whose schemas SearchSehemas returns; every key path is matched
    ''' below this root.
    ''' </summary>
    Private m_rootElementName As String

    ''' <summary>
    ''' The constructor replaces this initial collection with the caller's instance, so keys the
    ''' caller adds later are seen by GetDefine and SetDefine, but Init only builds items for the
    ''' keys present when it runs.
    ''' </summary>
    Private m_KeyList As New Specialized.StringCollection
    ''' <summary>
    ''' Maps each key string to its CDefineItem; it stays empty until Init fills it.
    ''' </summary>
    Private m_DefineTable As New Hashtable
    ''' <summary>
    ''' Maps each key string to a value string; Init sets "" for every key and overwrites any
    ''' earlier value.
    ''' </summary>
    Private m_ValueTable As New Hashtable
#End Region
    ''' <summary>
    ''' Only stores the arguments; no schema is read here, and DefineTable stays empty until Init is
    ''' called.
    ''' </summary>
    Public Sub New(ByVal wsdlPath As String, ByVal rootElementName As String, ByVal keyList As Specialized.StringCollection)
        m_KeyList = keyList
        m_wsdlPath = wsdlPath
        m_rootElementName = rootElementName
    End Sub
    Public Property ValueTable() As Hashtable
        Get
            Return m_ValueTable
        End Get
        Set(ByVal value As Hashtable)
            m_ValueTable = value
        End Set
    End Property
    Public Property [KeyList]() As Specialized.StringCollection
        Get
            Return m_KeyList
        End Get
        Set(ByVal value As Specialized.StringCollection)
            m_KeyList = value
        End Set
    End Property
    Public ReadOnly Property DefineTable() As Hashtable
        Get
            Return (m_DefineTable)
        End Get
    End Property
    ''' <summary>
    ''' Returns an item only when the key is both in the key list and already in DefineTable, so it
    ''' returns Nothing before Init and for any key removed from the list.
    ''' </summary>
    Public Function GetDefine(ByVal key As String) As CDefineItem
        If m_KeyList.Contains(key) AndAlso m_DefineTable.Contains(key) Then
            Return DirectCast(m_DefineTable.Item(key), CDefineItem)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Can only replace an existing entry: a key missing from the key list or from DefineTable is
    ''' ignored silently, with no error.
    ''' </summary>
    Public Sub SetDefine(ByVal key As String, ByVal value As CDefineItem)
        If m_KeyList.Contains(key) AndAlso m_DefineTable.Contains(key) Then
            m_DefineTable(key) = value
        End If
    End Sub
    ''' <summary>
    ''' Calling Init again rebuilds every item from the schema, discards any item set through
    ''' SetDefine, and resets every ValueTable entry to "".
    ''' </summary>
    Public Sub Init()
        Dim objDefineItem As CDefineItem
        Dim objDescriptionDataInfo As CDescriptionDataInfo
        Dim objSchemas As ArrayList
        Dim enumList As Specialized.StringEnumerator
        Dim objElement As CElement
        Dim strKey As String

        objDescriptionDataInfo = New CDescriptionDataInfo(m_wsdlPath)
        objSchemas = New ArrayList
        objSchemas = objDescriptionDataInfo.SearchSehemas(m_rootElementName)

        enumList = m_KeyList.GetEnumerator
        While enumList.MoveNext
            strKey = enumList.Current

            objDefineItem = New CDefineItem()
            ' Searching starts with an empty prefix, so a key must spell the full dotted path
            ' below the root, such as "Network.Port" for a leaf element Port inside an element
            ' Network; when no leaf matches, Nothing is passed to SetElement as is.
            objElement = searchElement(objSchemas, "", strKey)
            objDefineItem.SetElement(objElement)
            m_DefineTable(strKey) = objDefineItem

            ' Every key gets a ValueTable entry here, including keys whose element was not found.
            m_ValueTable(strKey) = ""
        End While

    End Sub
    ''' <summary>
    ''' Unlike GetDefine, this checks only DefineTable and not the key list; an unknown key returns
    ''' False and leaves both ByRef outputs unchanged.
    ''' </summary>
    Public Function DoCheck(ByVal key As String, ByVal value As String _
       , ByRef outErrorStatus As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS _
       , ByRef outErrorValue As String) As Boolean
        If m_DefineTable.Contains(key) = True Then
            Dim objDefineItem As CDefineItem
            Dim myResult As Boolean
            objDefineItem = DirectCast(m_DefineTable.Item(key), CDefineItem)
            myResult = CommonCheck.DoCheck(value, objDefineItem)
            ' Go by the return value: CommonCheck.DoCheck clears IsError and the pattern detail
            ' but not ErrorStatus, so after a pass this still holds the item's last failure status
            ' or the enum's default value.
            outErrorStatus = objDefineItem.ErrorStatus
            outErrorValue = objDefineItem.ErrorFormatPatternValue
            Return (myResult)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Searches the tree depth-first and builds a dotted path as it goes: each CElement adds its
    ''' name as one path segment, and each CComplexType adds nothing. The first leaf in list order
    ''' whose path equals strSearchClass wins.
    ''' </summary>
    Private Shared Function searchElement(ByVal objSchemas As ArrayList, _
                                ByVal strSimpleClass As String, _
                                ByVal strSearchClass As String) As CElement

        Dim strClass As String
        Dim elm As CElement
        Dim i As Integer
        Dim objElement As CElement
        Dim objComplexType As CComplexType


        ' A Nothing or empty child list ends this branch of the search without a match.
        If objSchemas Is Nothing OrElse objSchemas.Count < 1 Then
            Return Nothing
        End If

        If strSimpleClass <> "" Then
            ' Adds the separator unless the prefix already ends in one, so "Network" becomes
            ' "Network." and "Network." is left as it is.
            If (strSimpleClass.LastIndexOf("."c) + 1) <> strSimpleClass.Length Then
                strSimpleClass = strSimpleClass & "."
            End If
        End If

        For i = 0 To objSchemas.Count - 1
            ' Dispatches on the exact runtime type name, so an entry of any other type, including
            ' a subclass with a different name, is skipped.
            strClass = objSchemas(i).GetType().Name
            Select Case strClass
                Case "CElement"
                    '要素の場合
                    objElement = DirectCast(objSchemas(i), CElement)

                    '最下層の要素の条件を満たす場合
                    If (objElement.Schemas.Count < 1) AndAlso (strSimpleClass & objElement.SchemaElement.Name = strSearchClass) Then
                        Return objElement
                    End If
                    ' A non-leaf element is never returned even when its own path equals the key;
                    ' the search only goes down into its children with the longer prefix.
                    elm = searchElement(objElement.Schemas, strSimpleClass & objElement.SchemaElement.Name, strSearchClass)
                    If elm IsNot Nothing Then Return elm
                Case "CComplexType"
                    objComplexType = DirectCast(objSchemas(i), CComplexType)
                    ' A complex type only groups its children, so they are searched with the same
                    ' prefix.
                    elm = searchElement(objComplexType.Schemas, strSimpleClass, strSearchClass)
                    If elm IsNot Nothing Then Return elm
            End Select
        Next
        Return Nothing
    End Function


    '+++ 20081013 +++
    '####################################################################
    '#
    '# NAME     : PasswordAgreementOk
    '# FUNCTION : パスワードの規約を満足しているかを判断する       　
    '# PARAM    : IN  PassWord 　:　入力されたパスワード
    '#            IN  oDispTargetDeviceList　：　選択デバイス
    '# RETURN   : True  ： 満足している
    '#            False ： 満足していない
    '####################################################################
    Public Shared Function PasswordAgreementOk(ByVal _Password As String, _
                                               ByVal oDispTargetDeviceList As CDeviceList) As Boolean

        ' Nothing fails at once, before the device list is read.
        If _Password Is Nothing Then
            Return False
        End If
        ' The minimum is always at least 8, so an empty password fails here, and Chars(0) below is
        ' only reached with at least one character.
        If _Password.Length < SetMinPasswordLength(oDispTargetDeviceList) Then
            Return False
        End If
        Dim chrFirst As Char = _Password.Chars(0)
        ' Rejects passwords made of one repeated character, such as "aaaaaaaa", by comparing the
        ' password with a string of its first character repeated to the same length.
        If _Password.Equals(New String(chrFirst, _Password.Length)) = True Then
            Return False
        End If

        Return True
    End Function
    '--- 20081013 ---

    '+++ 20090512 +++ [管理者パスワード入力文字数チェック]
    '####################################################################
    '#
    '# NAME     : chkLatin
    '# FUNCTION : 管理者パスワードの英字チェックを行う       　
    '# PARAM    : IN  _source    : 入力値
    '#            IN  key        : キー (Const値)
    '#            IN  sPattern　 : チェック文字列
    '# RETURN   : True  ： 評価対象と一致
    '#            False ： 評価対象と一致しない
    '####################################################################
    Public Function chkLatin(ByVal _source As String _
                            , ByVal key As String _
                            , ByRef outErrorStatus As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS _
                            , ByRef outErrorValue As String _
                            , ByVal sPattern As String) As Boolean
        ' Nothing returns False and leaves both outputs unchanged.
        If _source Is Nothing Then
            Return False
        End If

        If m_DefineTable.Contains(key) = True Then
            Dim objDefineItem As CDefineItem
            Dim myResult As Boolean

            objDefineItem = DirectCast(m_DefineTable.Item(key), CDefineItem)

            ' Reset first because DoRegexCheck only writes these on failure; without the reset, an
            ' earlier failure would still show after a pass.
            objDefineItem.IsError = False
            objDefineItem.ErrorFormatPatternValue = ""

            ' The caller's sPattern is used in place of the item's own FormatPattern, and the
            ' item's other rules (necessary, length, type) are not applied.
            myResult = CommonCheck.DoRegexCheck(_source, sPattern, objDefineItem)

            outErrorStatus = objDefineItem.ErrorStatus
            outErrorValue = objDefineItem.ErrorFormatPatternValue
            Return (myResult)
        End If
        Return False
    End Function
    '--- 20090512 ---

    Public Function chkMaxLengthUTF8(ByVal _source As String, ByVal strWSDLMaxLength As String) As Boolean
        Try
            ' An empty limit means no limit, so any source passes.
            If strWSDLMaxLength = "" Then
                Return True
            End If

            Dim encode As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
            ' Counts UTF-8 bytes, not characters: "あ" takes 3 bytes, so it fails a limit of "2"
            ' although it is one character long.
            Dim buf As Byte() = encode.GetBytes(_source)

            ' Implicit String-to-Long conversion; a non-numeric limit throws, and the Catch turns
            ' that into False, as it does for a Nothing source, which makes GetBytes throw.
            Dim lngMaxLength As Long = strWSDLMaxLength

            ' A length equal to the limit passes; only a byte count above the limit fails.
            If lngMaxLength < buf.Length Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' 2008.11.19 最少PW文字数の追加 ↓
    '####################################################################
    '#
    '# NAME     : SetMinPasswordLength
    '# FUNCTION : 暗号の最少パスワード桁数を設定する    　
    '# PARAM    : IN oDispTargetDeviceList  : ターゲット 
    '# RETURN   : 暗号の最少パスワード桁数
    '#
    '####################################################################
    Public Shared Function SetMinPasswordLength(ByVal oDispTargetDeviceList As CDeviceList) As Integer
        ' 8 is the floor: device minimums below it are ignored, so devices asking for 6 and 12
        ' give 12, and a single device asking for 6 gives 8.
        Dim intMinLength As Integer = 8


        ' A Nothing device list throws here; an empty list returns 8.
        For Each oDispTargetDevice As CDevice In oDispTargetDeviceList
            '最少パスワード桁数
            If oDispTargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement Then
                ' Only devices with IsPasswordAgreement set count; the string is parsed with
                ' Integer.Parse, which throws on a non-numeric value and is not caught here.
                If intMinLength < Integer.Parse(oDispTargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.MinPasswordLength) Then
                    intMinLength = Integer.Parse(oDispTargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.MinPasswordLength)
                End If
            End If
        Next
        Return intMinLength
    End Function

    '  2008.11.19 最少PW文字数の追加 ↑

End Class
End Namespace
