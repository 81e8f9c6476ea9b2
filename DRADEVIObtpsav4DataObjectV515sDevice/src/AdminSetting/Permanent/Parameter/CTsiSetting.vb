' Holds one TSI entry as plain strings and answers which destination kind it targets and whether
' it points at a given box, phonebook number or group phonebook number. Destination is matched
' against the four Destination_ constants with case-sensitive string equality. The IsLinkedTo
' methods first call the matching IsDestination check and only then compare the stored number, so
' a number kept in a field that the destination does not select is never reported as linked. Copy
' and Equals cover all seven fields, and Equals expects every field on both sides to be
' non-Nothing.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' TSI情報
    ''' </summary>
    Public Class CTsiSetting

#Region "Constant"
        ''' <summary>
        ''' Destination is matched against these exact spellings, so "abbr" or "Box " matches none
        ''' of them.
        ''' </summary>
        Public Const Destination_None As String = "None"
        Public Const Destination_Box As String = "Box"
        Public Const Destination_Abbr As String = "Abbr"
        Public Const Destination_GroupAbbr As String = "GroupAbbr"
#End Region

#Region "Property"
        ''' <summary>
        ''' All fields start as empty strings, so a new instance has a Destination that none of the
        ''' IsDestination checks accept.
        ''' </summary>
        Private myIndex As String = ""
        Private myDestination As String = ""
        Private myTsiInfo As String = ""
        Private myBoxNo As String = ""
        Private myEmail As String = ""
        Private myAbbrNo As String = ""
        Private myGroupAbbrNo As String = ""
#End Region

#Region "Properties"
        ''' <summary>インデックス</summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' データの送り先
        ''' (None、Box、Abbr、GroupAbbr)
        ''' </summary>
        Public Property Destination() As String
            Get
                Return Me.myDestination
            End Get
            Set(ByVal Value As String)
                Me.myDestination = Value
            End Set
        End Property

        ''' <summary>TSI情報</summary>
        Public Property TsiInfo() As String
            Get
                Return Me.myTsiInfo
            End Get
            Set(ByVal Value As String)
                Me.myTsiInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス番号
        ''' </summary>
        Public Property BoxNo() As String
            Get
                Return Me.myBoxNo
            End Get
            Set(ByVal Value As String)
                Me.myBoxNo = Value
            End Set
        End Property

        ''' <summary>E-Mail アドレス</summary>
        Public Property Email() As String
            Get
                Return Me.myEmail
            End Get
            Set(ByVal Value As String)
                Me.myEmail = Value
            End Set
        End Property

        ''' <summary>電話帳番号</summary>
        Public Property AbbrNo() As String
            Get
                Return Me.myAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myAbbrNo = Value
            End Set
        End Property

        ''' <summary>グループ電話帳番号</summary>
        Public Property GroupAbbrNo() As String
            Get
                Return Me.myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myGroupAbbrNo = Value
            End Set
        End Property
#End Region

#Region "Functions"
        ''' <summary>
        ''' 新規インスタンスを生成します
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CTsiSetting
            ' Copies field by field; every field is an immutable string, so the copy has no state
            ' that can change under the original.
            Dim objNewInstance As New CTsiSetting
            With objNewInstance
                .Index = Me.Index
                .Destination = Me.Destination
                .TsiInfo = Me.TsiInfo
                .BoxNo = Me.BoxNo
                .Email = Me.Email
                .AbbrNo = Me.AbbrNo
                .GroupAbbrNo = Me.GroupAbbrNo
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CTsiSetting) As Boolean
            ' objInfo must not be Nothing, and every field on this side must be non-Nothing,
            ' because each check calls Equals on Me's value. The comparison is ordinal and
            ' case-sensitive, and the first differing field ends the check.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Destination.Equals(.Destination) Then
                    Return False
                End If
                If Not Me.TsiInfo.Equals(.TsiInfo) Then
                    Return False
                End If
                If Not Me.BoxNo.Equals(.BoxNo) Then
                    Return False
                End If
                If Not Me.Email.Equals(.Email) Then
                    Return False
                End If
                If Not Me.AbbrNo.Equals(.AbbrNo) Then
                    Return False
                End If
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' TSI情報の設定先が、電話帳番号であるかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsDestinationAbbr() As Boolean
            ' Returns False early for a Nothing Destination; the constant-first Equals below would
            ' also give False, so this guard only makes that case explicit.
            If Me.Destination Is Nothing Then
                Return False
            End If

            ' Example: Destination "Abbr" returns True, while "ABBR" or the default "" returns
            ' False.
            If Destination_Abbr.Equals(Me.Destination) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' TSI情報の設定先が、ボックス番号であるかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsDestinationBox() As Boolean
            If Me.Destination Is Nothing Then
                Return False
            End If

            If Destination_Box.Equals(Me.Destination) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' TSI情報の設定先が、グループ電話番号であるかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsDestinationGroupAbbr() As Boolean
            If Me.Destination Is Nothing Then
                Return False
            End If

            If Destination_GroupAbbr.Equals(Me.Destination) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' TSI情報の設定先が、なしであるかを判定します
        ''' </summary>
        ''' <returns>真、偽</returns>
        Public Function IsDestinationNone() As Boolean
            ' A Nothing Destination is not treated as None, and neither is the default empty
            ' string; only the exact text "None" is.
            If Me.Destination Is Nothing Then
                Return False
            End If

            If Destination_None.Equals(Me.Destination) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' TSI情報の情報に指定された電話帳情報が含まれているかを判定します
        ''' </summary>
        ''' <param name="abbrNo">電話帳番号</param>
        ''' <returns>真、偽</returns>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' The destination check comes first, so when Destination is not "Abbr" a Nothing
            ' abbrNo returns False instead of throwing.
            If Not Me.IsDestinationAbbr Then
                Return False
            End If

            ' abbrNo must be non-Nothing by this point. The match is textual: with AbbrNo "5", the
            ' argument "5" gives True but "05" gives False.
            If abbrNo.Equals(Me.AbbrNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' TSI情報の情報に指定されたグループ電話帳情報が含まれているかを判定します
        ''' </summary>
        ''' <param name="GroupabbrNo">グループ電話帳番号</param>
        ''' <returns>真、偽</returns>
        Public Function IsLinkedToGroupAbbr(ByVal GroupabbrNo As String) As Boolean
            If Not Me.IsDestinationGroupAbbr Then
                Return False
            End If

            ' This is the same textual match on GroupAbbrNo and is reached only when Destination
            ' is "GroupAbbr"; GroupabbrNo must be non-Nothing here.
            If GroupabbrNo.Equals(Me.GroupAbbrNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 指定されたBoxがTSI情報に含まれているかを判定します
        ''' </summary>
        ''' <param name="BoxID">boxNo</param>
        ''' <returns>真、偽</returns>
        Public Function IsLinkedToBox(ByVal BoxID As String) As Boolean
            If Not Me.IsDestinationBox Then
                Return False
            End If

            ' Reached only when Destination is "Box". With BoxNo "12", BoxID "12" gives True and
            ' "012" gives False. BoxID must be non-Nothing here.
            If BoxID.Equals(Me.BoxNo) Then
                Return True
            End If
            Return False
        End Function

#End Region
    End Class

End Namespace
