' Holds one saved connection's settings as plain read-write properties: its name, connection
' string, provider name and date display format. TEData reads ConStr and ProviderClassName to open
' the connection.
Namespace TableEditor
    Public Class TEDbConInfo
        Private eConName As String
        Private eConStr As String
        ''' <summary>
        ''' This is passed to DbProviderFactories.GetFactory, so it must name a registered provider.
        ''' </summary>
        Private eProviderClassName As String
        Private eDateFormat As String

        Public Property ConName() As String
            Get
                Return eConName
            End Get
            Set(ByVal value As String)
                eConName = value
            End Set
        End Property

        Public Property ConStr() As String
            Get
                Return eConStr
            End Get
            Set(ByVal value As String)
                eConStr = value
            End Set
        End Property

        Public Property ProviderClassName() As String
            Get
                Return eProviderClassName
            End Get
            Set(ByVal value As String)
                eProviderClassName = value
            End Set
        End Property

        Public Property DateFormat() As String
            Get
                Return eDateFormat
            End Get
            Set(ByVal value As String)
                eDateFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Builds labelled lines for error logs. The connection string appears here in full, and
        ''' TEData.DispErrMsg replaces it with a masked copy before logging.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "[接続先名        ]" + eConName + _
                   vbCrLf + "[接続文字列      ]" + eConStr + _
                   vbCrLf + "[データプロバイダ]" + eProviderClassName + _
                   vbCrLf + "[日付型表示書式  ]" + eDateFormat
        End Function
    End Class
End Namespace
