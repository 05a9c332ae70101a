' Maps an existing file read-only into memory and decodes byte ranges of it as code page 932
' (Shift-JIS) text. The caller supplies each line's start offset and total byte size, including
' the line break. GetLine returns the whole line, and GetItem splits it by a delimiter and returns
' one field. The mapping stays open until Dispose.
Imports System.IO
Imports System.IO.MemoryMappedFiles
Public Class CMyMMFile
    Implements IDisposable
    Private _file_path As String
    ''' <summary>
    ''' Number of line-break bytes at the end of each line, for example 2 for CRLF; it is subtracted
    ''' from every requested size.
    ''' </summary>
    Private _new_line As Integer
    Private _mmf As MemoryMappedFile

    Public Sub New(ByVal file_path As String, newLine As Integer)
        _file_path = file_path
        _new_line = newLine
        _mmf = MemoryMappedFile.CreateFromFile(_file_path, FileMode.Open, Nothing, 0, MemoryMappedFileAccess.Read)
    End Sub
    Public Function GetLine(start As Integer, size As Integer) As String
        ' With size 10 and _new_line 2, the view covers 8 bytes and buff has upper bound 7, so
        ' bytes 0 to 7 are copied without the line break.
        Using acr = _mmf.CreateViewAccessor(start, size - _new_line, MemoryMappedFileAccess.Read)
            Dim buff As Byte() = New Byte(size - (_new_line + 1)) {}
            For i = 0 To size - (1 + _new_line)
                buff(i) = acr.ReadByte(i)
            Next
            Return System.Text.Encoding.GetEncoding(932).GetString(buff) ' ShiftJIS
        End Using
    End Function

    Public Function GetItem(ByVal start As Integer, ByVal size As Integer, ByVal index As Integer, ByVal delimiter As Char) As String
        ' A size of 2 or less holds at most the line break, so there is no field to return.
        If (size <= 2) Then
            Return ""
        End If
        Using acr = _mmf.CreateViewAccessor(start, size - _new_line, MemoryMappedFileAccess.Read)
            Dim buff As Byte() = New Byte(size - (_new_line + 1)) {}
            For i = 0 To size - (1 + _new_line)
                buff(i) = acr.ReadByte(i)
            Next

            Dim str As String = System.Text.Encoding.GetEncoding(932).GetString(buff) ' ShiftJIS
            Dim items As String() = Split(str, delimiter)
            ' An index past the last field gives an empty string instead of an exception.
            If (items.Length <= index) Then
                Return ""
            End If

            Return items(index)
        End Using
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag stops repeated Dispose calls from disposing the mapping twice.
        If Not Me.disposedValue Then
            If disposing Then
                _mmf.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Visual Basic によって追加されたコードは、破棄可能なパターンを正しく実装できるようにするために用意されています。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
