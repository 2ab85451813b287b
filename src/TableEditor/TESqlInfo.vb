Option Strict On
Option Explicit On
Imports System.Data.Common

Namespace TableEditor
''' <summary>
''' SQLの情報
''' </summary>
Public Class TESqlInfo
  ''' <summary>
  ''' Holds the name only to label the ToString output; no setter here checks it, so Nothing or
  ''' duplicate names are stored as given.
  ''' </summary>
  Private eSqlName As String
  Private eSqlSent As String
  ''' <summary>
  ''' Typed as the provider-neutral base class, so an adapter from any ADO.NET provider can be kept
  ''' here.
  ''' </summary>
  Private eDbAdapter As DbDataAdapter
  Private eDtSource As System.Windows.Forms.BindingSource

#Region "プロパティ"
  Public Property SqlName As String
    Get
      Return eSqlName
    End Get
    Set(ByVal value As String)
      eSqlName = value
    End Set
  End Property

  Public Property SqlSent As String
    Get
      Return eSqlSent
    End Get
    Set(ByVal value As String)
      eSqlSent = value
    End Set
  End Property

  Public Property DbAdapter As DbDataAdapter
    Get
      Return eDbAdapter
    End Get
    Set(ByVal value As DbDataAdapter)
      eDbAdapter = value
    End Set
  End Property

  Public Property DtSource As BindingSource
    Get
      Return eDtSource
    End Get
    Set(ByVal value As BindingSource)
      eDtSource = value
    End Set
  End Property
#End Region

  ''' <summary>
  ''' A Nothing adapter or source prints as empty, and both share the last line, e.g. "[SQL名]q1",
  ''' CrLf, "[SQL文]select 1", CrLf, "[データアダプタ][データソース]".
  ''' </summary>
  Public Overrides Function ToString() As String
    Dim dbAdapterString As String = String.Empty
    Dim dtSourceString As String = String.Empty
    ' Calling ToString on a Nothing adapter or source would throw NullReferenceException, so each
    ' is checked before use.
    If Not eDbAdapter Is Nothing Then
      dbAdapterString = eDbAdapter.ToString
    End If
    If Not eDtSource Is Nothing Then
      dtSourceString = eDtSource.ToString
    End If

    ' With String operands, + concatenates and a Nothing name or SQL text adds nothing.
    Return "[SQL名]" + eSqlName + vbCrLf + _
           "[SQL文]" + eSqlSent + vbCrLf + _
           "[データアダプタ]" + dbAdapterString + _
           "[データソース]" + dtSourceString
  End Function

End Class
End Namespace
