''' <summary>
''' Declares file-format contracts: one gives a version number, and two parallel ones each read a
''' header and a summary from a file path. Those two also import a file while logging errors to an
''' ErrorLogWriter, return an Integer, and export a file with a header. It also declares two
''' identical byte-sized control-code enums.
''' </summary>
Public Interface IJgyoDataFormat
    ReadOnly Property FormatVersion As Integer
End Interface

Public Interface ITdkdDataFormat
    ReadOnly Property TdkdFormatVersion As Integer

    Function GetHeader(filePath As String) As TdkdHeaderInfo
    Function GetSummary(filePath As String) As TdkdSummary
    Function Import(filePath As String, errWriter As ErrorLogWriter) As Integer
    Sub Export(filePath As String, tdkdHeader As TdkdHeaderInfo)
End Interface

Public Interface IIdktDataFormat
    ReadOnly Property IdktFormatVersion As Integer

    Function GetHeader(filePath As String) As IdktHeaderInfo
    Function GetSummary(filePath As String) As IdktSummary
    Function Import(filePath As String, errWriter As ErrorLogWriter) As Integer
    Sub Export(filePath As String, idktHeader As IdktHeaderInfo)
End Interface

Public Enum TdkdControlCode As Byte
    [Optional] = 0
    Required
    Ignore
    [Except]
    ''' <summary>
    ''' Normally, IllegitimateException and None are aliases sharing the values of Required, Except
    ''' and Optional.
    ''' </summary>
    Normally = Required
    IllegitimateException = [Except]
    None = [Optional]
End Enum

Public Enum IdktCtlCD As Byte
    [Optional] = 0
    Required
    Ignore
    [Except]
    ''' <summary>
    ''' The same three aliases as in TdkdControlCode, with the same values.
    ''' </summary>
    Normally = Required
    IllegitimateException = [Except]
    None = [Optional]
End Enum
