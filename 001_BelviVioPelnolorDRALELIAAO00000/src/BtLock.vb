' Implements a file-based lock that records who holds it. Lock creates or truncates the file,
' writes the local computer and user name through BtLockInfo, and keeps the stream open with
' FileShare.Read, so others can read the file but not open it for writing. Unlock empties and
' closes that stream and tries to delete the file, and Dispose calls Unlock. ReadLockInfo probes
' the lock with the same kind of open. If the probe fails because access is denied or the file is
' in use, it reads the holder's names from the file. BtLockInfo stores two strings, each as a
' length-prefixed UTF-8 record.
Imports System.IO
Imports System.Text

Public Class BtLock
    Implements IDisposable

    Private m_IsDisposed As Boolean
    Private m_FilePath As String
    Private m_Stream As FileStream

    Private Const BUFSIZE = 256

    Public Sub New(filePath_p As String)
        m_FilePath = filePath_p
    End Sub

    ''' <summary>
    ''' Returns False when access is denied or when the open fails with HResult &amp;H80070020, the
    ''' Win32 sharing violation; other errors propagate. m_Stream is assigned only after a
    ''' successful open, so a second Lock on a held instance returns False and keeps the first
    ''' stream.
    ''' </summary>
    Public Function Lock() As Boolean
        Try
            Dim info = New BtLockInfo
            Dim bytes = info.GetBytes

            m_Stream = New FileStream(m_FilePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
            m_Stream.Write(bytes, 0, bytes.Length)
            m_Stream.Flush()

            Return True

        Catch ex As System.UnauthorizedAccessException
            Return False

        Catch ex As System.IO.IOException When ex.HResult = &H80070020
            Return False

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns False when nothing is held. The content is truncated before the stream closes, so a
    ''' file left behind by a failed delete carries no holder names.
    ''' </summary>
    Public Function Unlock() As Boolean
        Try
            If m_Stream IsNot Nothing Then
                m_Stream.SetLength(0)
                m_Stream.Dispose()
                Try
                    ' An IOException from the delete is ignored; the lock still counts as
                    ' released.
                    File.Delete(m_FilePath)

                Catch ex As IOException
                    '無視
                End Try
                ' Clearing the field makes HasLock False and makes a later Unlock return False.
                m_Stream = Nothing

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when the probe open succeeds, meaning nobody holds the lock; the file is
    ''' then left existing and empty. The Using variable shadows the m_Stream field, so the field is
    ''' untouched. If this instance itself holds the lock, the probe fails and the method returns
    ''' its own info.
    ''' </summary>
    Public Function ReadLockInfo() As BtLockInfo
        Try
            Using m_Stream As New FileStream(m_FilePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                m_Stream.SetLength(0)
            End Using
            Return Nothing

        Catch ex As System.UnauthorizedAccessException
            Return ReadLockInfoCore()

        Catch ex As System.IO.IOException When ex.HResult = &H80070020
            Return ReadLockInfoCore()

        End Try
    End Function

    ''' <summary>
    ''' Opens read-only with FileShare.ReadWrite so the open can coexist with the holder's handle.
    ''' Any failure, such as a missing, empty or malformed file, yields a BtLockInfo with the local
    ''' names instead.
    ''' </summary>
    Private Function ReadLockInfoCore() As BtLockInfo
        Try
            Using strm = New FileStream(m_FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Return New BtLockInfo(strm)
            End Using

        Catch ex As Exception
            '無視
            Return New BtLockInfo
        End Try
    End Function

    ''' <summary>
    ''' Unlock runs only on explicit disposal; the flag makes repeated calls do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not m_IsDisposed Then
            If disposing Then
                Unlock()
            End If
        End If
        m_IsDisposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
    End Sub

    Public ReadOnly Property HasLock As Boolean
        Get
            Return Not (m_Stream Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' The layout is the computer name record followed by the user name record. Each record is a
    ''' 2-byte Short length in BitConverter byte order, then that many UTF-8 bytes with no BOM.
    ''' Example: "PC" and "" become 02 00 50 43 00 00 on a little-endian machine.
    ''' </summary>
    Public Class BtLockInfo
        Public Property ComputerName As String
        Public Property UserName As String

        Private ReadOnly m_Encoding As New UTF8Encoding(False)

        Public Sub New()
            ComputerName = System.Windows.Forms.SystemInformation.ComputerName
            UserName = System.Windows.Forms.SystemInformation.UserName
        End Sub

        ''' <summary>
        ''' Reads the whole stream in one Read into an array of exactly strm.Length bytes. The user
        ''' name record starts at the offset GetSizedStringLength returns. For the 6-byte example,
        ''' that offset is 4 and the user name comes back as "".
        ''' </summary>
        Public Sub New(strm As System.IO.Stream)
            Dim bytes As Byte() = New Byte(CInt(strm.Length - 1)) {}
            strm.Read(bytes, 0, CInt(strm.Length))

            ComputerName = GetSizedString(bytes, 0, m_Encoding)
            Dim offset = GetSizedStringLength(bytes, 0)
            UserName = GetSizedString(bytes, offset, m_Encoding)
        End Sub

        Public Function GetBytes() As Byte()
            Return ToSizedString(ComputerName, m_Encoding).Concat(
                   ToSizedString(UserName, m_Encoding)).ToArray
        End Function

        Private Shared Function ToSizedString(value As String,
                                              enc As System.Text.Encoding) As Byte()
            If String.IsNullOrEmpty(value) Then
                Return BitConverter.GetBytes(CShort(0))
            End If

            Dim bytes = enc.GetBytes(value)
            ' &H7FFF is the largest length a Short can hold; longer encoded names throw instead of
            ' wrapping to a negative prefix.
            If bytes.Length > &H7FFF Then
                Throw New ArgumentException("文字列が長すぎます。")
            End If

            Dim size = BitConverter.GetBytes(CShort(bytes.Length))
            Return size.Concat(bytes).ToArray
        End Function

        Private Shared Function GetSizedString(bytes As Byte(),
                                               startIndex As Integer,
                                               enc As System.Text.Encoding) As String
            If bytes.Length < 2 Then
                Throw New ArgumentException("bytesの長さが足りません")
            End If

            ' A negative size is rejected, and size 0 returns "" without a bounds check. Any other
            ' size needs the 2 prefix bytes plus size bytes to fit; size 5 at startIndex 4 needs
            ' at least 11 bytes.
            Dim size = BitConverter.ToInt16(bytes, startIndex)
            If size < 0 Then
                Throw New ArgumentException("bytesの長さが不正です: " + size.ToString)

            ElseIf size = 0 Then
                Return ""

            ElseIf bytes.Length < startIndex + 2 + size Then
                Throw New ArgumentException("bytesの長さが足りません")

            Else
                Return enc.GetString(bytes, startIndex + 2, size)

            End If
        End Function

        ''' <summary>
        ''' Returns the full record length including its 2-byte prefix, which is the next record's
        ''' start offset.
        ''' </summary>
        Private Shared Function GetSizedStringLength(bytes As Byte(),
                                                     startIndex As Integer) As Integer
            If bytes.Length < 2 Then
                Throw New ArgumentException("bytesの長さが足りません")
            End If

            Dim size = BitConverter.ToInt16(bytes, startIndex)
            If size < 0 Then
                Throw New ArgumentException("bytesの長さが不正です: " + size.ToString)

            Else
                Return 2 + size

            End If
        End Function

    End Class

End Class
