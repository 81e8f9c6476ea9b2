Namespace Constant
Friend Class FFixed
    '''<summary>
    '''宛先設定のエラーコード
    '''</summary>
    Friend Enum EChkErrorCode

        '''<summary>
        '''<para>未設定</para>
        '''</summary>
        NONE

        '''<summary>
        '''<para>必須入力エラー</para>
        '''</summary>
        NECESSARY

        '''<summary>
        '''<para>文字数エラー</para>
        '''</summary>
        MAX_LENGTH

        '''<summary>
        '''<para>半角文字または半角数字エラー文字数エラー</para>
        '''</summary>
        ALPHABET_OR_NUM

        '''<summary>
        '''<para>ASCIIエラー</para>
        '''</summary>
        ASCII

        '''<summary>
        '''<para>半角円部分エラー</para>
        '''</summary>
        YEN_ZERO

        '''<summary>
        '''<para>禁止文字エラー</para>
        '''</summary>
        PROHIBITION

        '''<summary>
        '''<para>数字のみエラー</para>
        '''</summary>
        NUMERIC

        '''<summary>
        '''<para>範囲エラー</para>
        '''</summary>
        RANGE

        '''<summary>
        '''<para>IPアドレスフォーマットエラー</para>
        '''</summary>
        IP_FORMAT
    End Enum

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' DataViewの項目種別
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' ----------------------------------------------------------------------------
    Friend Enum EItems
        ''' <summary>
        ''' The ABBR, TRACK and USER prefixes match the EImportItem members.
        ''' </summary>
        ABBR_NAME
        ABBR_EMAIL
        ABBR_FAX
        ABBR_IFAX
        TRACK_NAME
        TRACK_PASSWORD
        TRACK_INFO
        USER_NAME
        USER_PASSWORD
        USER_EMAIL
        USER_TRACK
    End Enum
    Friend Enum EFileErrorCode
        NONE
        FILE_USE
        OTHER
    End Enum

    '-------------------------------------------------
    'EnmAbbrSendMode
    '-------------------------------------------------
    Friend Enum EAbbrSendMode
        ''' <summary>
        ''' Only FAX is tested by the default column mapping, so EMAIL and IFAX both get the e-mail
        ''' column default.
        ''' </summary>
        EMAIL
        FAX
        IFAX
    End Enum
End Class
End Namespace
