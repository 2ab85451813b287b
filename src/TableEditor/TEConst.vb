' Holds the constants and shared tables the table editor's classes read. These cover file names
' for saved connection and SQL lists, an XML template for one stored SQL statement, status and
' transaction operation codes, and the CSV and XML format choices. They also include RTF fragments
' whose @-placeholders are replaced before use. TEData reads SortedIsoLevels, the two transaction
' codes and FileFormat, and the executor classes pass the status codes to their status delegates.
Imports Bradanex.Util

Namespace TableEditor
    Public Class TEConst
        'フォームタイトルの共通文字列
        Public Const FORM_TITLE_PARENT As String = "Casumi"

        Public Const FRMT_LIST_DATE As String = "yyyy/MM/dd HH:mm:ss"

        Public Const FILE_CON_LIST As String = "TEConList.txt"
        Public Const FILE_QUERY_LIST As String = "TEQueryList.xml"
        Public Const FILE_NONQUERY_LIST As String = "TENonQueryList.xml"
        Public Const FILE_SQLTAG_MODEL As String = _
            "  <sql>" & vbCrLf & _
            "    <name>@sqlName</name>" & vbCrLf & _
            "    <sent><![CDATA[" & vbCrLf & _
            "@sqlSent" & vbCrLf & _
            "    ]]></sent>" & vbCrLf & _
            "  </sql>"

        Public Const FILE_TEMP_BINARY As String = "tmpbd.wm"

        Public Const STATUS_OPE_MIDDLE As Integer = 1
        Public Const STATUS_OPE_BACKGROUND As Integer = 2
        Public Const STATUS_OPE_DONE As Integer = 3

        ''' <summary>
        ''' These are negative so they cannot clash with the SortedIsoLevels indexes that
        ''' TEData.DoTransaction takes through the same parameter.
        ''' </summary>
        Public Const OPE_TRAN_CMIT As Integer = -1
        Public Const OPE_TRAN_RLBK As Integer = -2

        Public Const SQL_TYPE_QUERY As Integer = 1
        Public Const SQL_TYPE_NONQUERY As Integer = 2

        Public Const ERR_MSG_DECODE_CSV As String = "(表示できません)"

        Public Const READ_SIZE_MAX As Integer = 4096

        'トランザクション分離レベル。分離レベルの安全度順。
        Public Shared SortedIsoLevels As IsolationLevel() _
        = {IsolationLevel.Serializable, IsolationLevel.RepeatableRead, _
            IsolationLevel.ReadCommitted, IsolationLevel.ReadUncommitted, _
            IsolationLevel.Unspecified, IsolationLevel.Chaos, _
            IsolationLevel.Snapshot}

        'DbProviderClass の名称で昇順に並べなおされるコンボボックスの要素番号。
        Public Shared DbProviderSortIdxs As Integer() = {3, 2, 1, 0, 4}

        'ファイル保存形式
        Public Enum FileFormat
            XML
            CSV
        End Enum

        'RTF形式に変換
        Public Const RTF_HEAD As String _
            = "{\rtf1\ansi\ansicpg932\deff0\deflang1033\deflangfe1041"
        Public Const RTF_TBL_FONT As String = "{\fonttbl{\f0\fnil\fcharset128 @FNM;}}"
        Public Const RTF_TBL_COLOR As String _
            = "{\colortbl ;\red@R1\green@G1\blue@B1;\red@R2\green@G2\blue@B2;" _
            & "\red@R3\green@G3\blue@B3;}"
        Public Const RTF_PRE_CONTS As String = "\viewkind4\uc1\pard" & _
                                            "\cf1\lang1041\f0\fs24 "
        Public Const RTF_FR_COLOR As String = "\cf"
        'Replaceの置換順に注意。
        Public Shared RTF_CNV_ARR_STR(,) As String _
            = {{"\", "\\"}, {vbCrLf, "\par "}, {"{", "\{"}, {"}", "\}"}}

        'おそらく半角円マークだと思われる段数表記を含める場合
        '文字リテラルに半角円マークを使用すると、
        'VB2003でバックスラッシュ2個に置換されてします。
        '伴い構文も別途異なる。
        Public Shared RTF_CNV_ARR_STR_5C() As String _
            = {"―", "ソ", "Ы", "Ⅸ", "噂", "浬", "欺", "圭", "構", "蚕", "十", "申", _
               "曾", "箪", "貼", "能", "表", "暴", "予", "禄", "兔", "喀", "媾", "彌", "拿", _
               "杤", "歃", "濬", "畚", "秉", "綵", "臀", "藹", "觸", "軆", "鐔", "饅", "鷭", _
               "偆", "砡"}
    End Class
End Namespace
