' Converts clipboard data to and from rows of cell strings. GetFormats pairs three formats,
' Unicode text, text and CSV, with reader functions. The text readers split lines and parse them
' as tab-separated values; the CSV reader decodes a stream with the SjisFunc encoding. ToData puts
' the same rows into one DataObject both as tab-separated text and as CSV bytes in that encoding.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports BelviVio.Pelnolor.Libs

Public NotInheritable Class ClipbrdFunc

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new array on each call. A reader needs its format to be present, since GetData
    ''' returns Nothing for an absent format and ToString then throws.
    ''' </summary>
    Public Shared Function GetFormats() As DataFormatItem()
        Return New DataFormatItem() {
            New DataFormatItem With {
                .DataFormat = DataFormats.UnicodeText,
                .ToLines = AddressOf DataToUnicodeText
            },
            New DataFormatItem With {
                .DataFormat = DataFormats.Text,
                .ToLines = AddressOf DataToText
            },
            New DataFormatItem With {
                .DataFormat = DataFormats.CommaSeparatedValue,
                .ToLines = AddressOf DataToCommaSeparatedValue
            }
        }
    End Function

    Public Shared Function DataToText(dataObj As IDataObject) As IEnumerable(Of IEnumerable(Of String))
        Dim str = dataObj.GetData(DataFormats.Text).ToString
        Return TsvReader.Enumerate(StrFunc.AsSplitLines(str))
    End Function

    Public Shared Function DataToUnicodeText(dataObj As IDataObject) As IEnumerable(Of IEnumerable(Of String))
        Dim str = dataObj.GetData(DataFormats.UnicodeText).ToString
        Return TsvReader.Enumerate(StrFunc.AsSplitLines(str))
    End Function

    Public Shared Function DataToCommaSeparatedValue(dataObj As IDataObject) As IEnumerable(Of IEnumerable(Of String))
        ' The CSV data must be a MemoryStream; any other type makes the CType throw.
        Dim strm = CType(dataObj.GetData(DataFormats.CommaSeparatedValue), MemoryStream)
        Dim reader = New StreamReader(strm, SjisFunc.GetSjisEncoding())
        Dim lines = CsvReader.Enumerate(reader).ToArray
        ' A terminating NUL in the stream comes back as a last row whose first field is just
        ' ChrW(0), and that row is dropped. Example: rows {a,b},{NUL} yield only {a,b}.
        If lines.Length > 0 Then
            Dim lastLine = lines(lines.Length - 1)
            Dim lastValue = lastLine.FirstOrDefault
            If lastValue IsNot Nothing AndAlso lastValue.Length = 1 AndAlso lastValue(0) = ChrW(0) Then
                Return lines.Take(lines.Length - 1)
            End If
        End If
        Return lines
    End Function

    Public Shared Function ToData(lines As IEnumerable(Of IEnumerable(Of String))) As DataObject
        Dim obj = New DataObject
        ' Lines are joined with CRLF and have no trailing newline.
        Dim text = String.Join(vbCrLf, lines.Select(Function(line) TsvWriter.CreateTsvLine(line)))
        obj.SetData(DataFormats.Text, text)

        Dim strm = New MemoryStream
        Dim writer = New StreamWriter(strm, SjisFunc.GetSjisEncoding())
        Using csv = New CsvWriter(writer)
            csv.WriteAllLines(lines, Nothing)
            ' The flush inside the Using puts the encoded bytes into strm before strm is stored in
            ' the DataObject.
            writer.Flush()
        End Using
        obj.SetData(DataFormats.CommaSeparatedValue, strm)

        Return obj
    End Function

    Public Class DataFormatItem
        Public DataFormat As String
        Public ToLines As Func(Of IDataObject, IEnumerable(Of IEnumerable(Of String)))
    End Class

End Class
