' Writes rows of values as tab-separated lines, either to a file it creates or to a caller's
' StreamWriter. Each row is joined by the shared CreateTsvLine, which quotes any field holding a
' tab, CR, LF or quote. Dispose closes the writer and stream only when this instance opened them.
Imports System.IO
Imports System.Collections
Imports System.Collections.Generic
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' TSVライター
''' </summary>
Public Class TsvWriter
  Implements IDisposable

#Region "定数・静的変数"
  Private Const SEP As String = vbTab
  Private Const QUOTE As String = """"
  ''' <summary>
  ''' CR, LF, a tab or a quote forces quoting.
  ''' </summary>
  Private Shared s_reNeedQuote As Regex = New Regex("[" & vbCr & vbLf & vbTab & QUOTE & "]", RegexOptions.ExplicitCapture)
#End Region

#Region "変数"
  ''' <summary>
  ''' True only when the constructor opened the file; the StreamWriter constructor sets it False so
  ''' Dispose leaves the caller's writer open.
  ''' </summary>
  Private m_OpenThis As Boolean = True
  Private m_Encoding As System.Text.Encoding
  Private m_Stream As Stream
  Private m_Writer As StreamWriter
  Private m_IsDisposed As Boolean
#End Region

#Region "プロパティ"
#End Region

#Region "イベント"
#End Region

#Region "コンストラクタ"
  Public Sub New(filePath_p As String)
    Me.New(filePath_p, System.Text.Encoding.Default)
  End Sub


  Public Sub New(filePath_p As String, enc As System.Text.Encoding)
    m_Encoding = enc
    ' FileMode.Create empties an existing file, and FileShare.None blocks other opens until
    ' disposal.
    m_Stream = New FileStream(filePath_p, FileMode.Create, FileAccess.Write, FileShare.None)
    m_Writer = New StreamWriter(m_Stream, m_Encoding)
  End Sub


  Public Sub New(writer_p As StreamWriter)
    m_OpenThis = False
    m_Writer = writer_p
  End Sub

#End Region

#Region "プロシージャ"
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not m_IsDisposed Then
      If disposing Then
        If m_OpenThis Then
          If m_Writer IsNot Nothing Then
            m_Writer.Dispose()
          End If
          If m_Stream IsNot Nothing Then
            m_Stream.Dispose()
          End If
        End If
        ' References are cleared even for a caller's writer, so later writes fail after Dispose.
        m_Writer = Nothing
        m_Stream = Nothing
      End If
    End If
    ' Set even when disposing is False, so a second Dispose does nothing.
    m_IsDisposed = True
  End Sub


  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
  End Sub


#Region "  書き込み  "
  ''' <summary>
  ''' ファイル全体を書き込む
  ''' </summary>
  ''' <param name="csvData">書き込むデータ</param>
  Public Sub WriteAllLines(csvData As IEnumerable(Of IEnumerable))
    For Each xLine As IEnumerable In csvData
      WriteLine(xLine)
    Next
  End Sub


  ''' <summary>
  ''' 1行書き込む
  ''' </summary>
  ''' <param name="values">書き込む行データ</param>
  Public Sub WriteLine(values As IEnumerable)
    Dim xLine As String = CreateTsvLine(values)
    m_Writer.WriteLine(xLine)
  End Sub


  ''' <summary>
  ''' TSVの1行を作成する
  ''' </summary>
  ''' <param name="values">行データ</param>
  ''' <returns>TSVの1行に整形したデータ</returns>
  Public Shared Function CreateTsvLine(values As IEnumerable) As String
    ' フィールド毎に整形
    Dim xBuff As StringBuilder = New StringBuilder()
    For Each xField As Object In values
      ' Nothing becomes an empty field, e.g. {"a", Nothing, "b"} gives a, tab, tab, b.
      Dim xValue As String = If(xField IsNot Nothing, xField.ToString(), "")
      xBuff.Append(FormalizeTsvField(xValue)).Append(SEP)
    Next
    ' 最後の区切り文字を削除
    If (xBuff.Length > 0) Then
      ' Drops the trailing tab, so both an empty row and a row of one empty string yield "".
      xBuff.Length -= SEP.Length
    End If

    Return xBuff.ToString()
  End Function


  ''' <summary>
  ''' TSVフィールドを整形する
  ''' </summary>
  ''' <param name="value">フィールド値</param>
  ''' <returns>TSVの1フィールドとして整形されたデータ</returns>
  Private Shared Function FormalizeTsvField(value As String) As String
    value = If(value, "")
    If Not s_reNeedQuote.IsMatch(value) Then Return value
    ' Embedded quotes are doubled, e.g. a"b becomes "a""b".
    Return QUOTE & value.Replace(QUOTE, QUOTE & QUOTE) & QUOTE
  End Function
#End Region
#End Region
End Class
