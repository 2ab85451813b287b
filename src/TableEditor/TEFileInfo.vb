' Describes how a table file is read or written: TEFileInfo is a mutable holder for format, path,
' encoding, delimiter, line-feed code, comment prefix and header flag, whose properties store
' whatever is assigned and validate nothing. TEDlmtrVal and TELfCodeVal each pair a display name
' with a delimiter or line-break string, set once in the constructor and exposed read-only.
' ToString renders a labelled multi-line summary of the settings.
Namespace TableEditor

    ''' <summary>
    ''' Name/delimiter pair whose two values are fixed at construction and never change afterwards;
    ''' either may be Nothing if the caller passes Nothing.
    ''' </summary>
    Friend Class TEDlmtrVal
        Private eName As String
        Private eDlmtr As String

        Friend Sub New(ByVal name As String, ByVal dlmtr As String)
            eName = name
            eDlmtr = dlmtr
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return eName
            End Get
        End Property

        Public ReadOnly Property Dlmtr() As String
            Get
                Return eDlmtr
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same shape as TEDlmtrVal, but pairing a display name with a line-break code string.
    ''' </summary>
    Friend Class TELfCodeVal
        Private eName As String
        Private eCode As String

        Friend Sub New(ByVal name As String, ByVal code As String)
            eName = name
            eCode = code
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return eName
            End Get
        End Property

        Public ReadOnly Property Code() As String
            Get
                Return eCode
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Every setting starts at its type default (Nothing, False, or the enum's zero value) until a
    ''' caller assigns it.
    ''' </summary>
    Public Class TEFileInfo
        Private eFileFormat As TEConst.FileFormat
        Private eFilePath As String
        Private eFileEnc As System.Text.Encoding
        Private eDlmtr As String
        Private eLfCode As String
        Private eCmtChr As String
        Private eHasHeader As Boolean

        Public Property FileFormat() As TEConst.FileFormat
            Get
                Return eFileFormat
            End Get
            Set(ByVal value As TEConst.FileFormat)
                eFileFormat = value
            End Set
        End Property

        Public Property FilePath() As String
            Get
                Return eFilePath
            End Get
            Set(ByVal value As String)
                eFilePath = value
            End Set
        End Property

        Public Property FileEnc() As System.Text.Encoding
            Get
                Return eFileEnc
            End Get
            Set(ByVal value As System.Text.Encoding)
                eFileEnc = value
            End Set
        End Property

        Public Property Dlmtr() As String
            Get
                Return eDlmtr
            End Get
            Set(ByVal value As String)
                eDlmtr = value
            End Set
        End Property

        Public Property LfCode() As String
            Get
                Return eLfCode
            End Get
            Set(ByVal value As String)
                eLfCode = value
            End Set
        End Property

        Public Property CmtChr() As String
            Get
                Return eCmtChr
            End Get
            Set(ByVal value As String)
                eCmtChr = value
            End Set
        End Property

        Public Property HasHeader() As Boolean
            Get
                Return eHasHeader
            End Get
            Set(ByVal value As Boolean)
                eHasHeader = value
            End Set
        End Property


        ''' <summary>
        ''' Builds one labelled line per setting, joined with ControlChars.NewLine; Dlmtr and LfCode
        ''' are not included. FileEnc must be set first, because eFileEnc.ToString is called
        ''' directly on it. A FileFormat value with no named member prints an empty name, since
        ''' Enum.GetName returns Nothing, and HasHeader prints as True or False.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "[フォーマット                  ]" & System.Enum.GetName(GetType(TEConst.FileFormat), eFileFormat) & _
                "" & ControlChars.NewLine & _
                   "[パス                          ]" & eFilePath & _
                "" & ControlChars.NewLine & _
                   "[エンコーディング     (CSVのみ)]" & eFileEnc.ToString & _
                "" & ControlChars.NewLine & _
                   "[1行目をヘッダーにする(CSVのみ)]" & eHasHeader & _
                "" & ControlChars.NewLine & _
                   "[コメント行の先頭文字 (CSVのみ)]" & eCmtChr

        End Function

    End Class

End Namespace
