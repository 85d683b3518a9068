' Stand-in for the host's page-file I/O: one string a line, UTF-8.
Imports System.Text

Namespace KernFileIO
    Public Class KernFileIO
        Private m_reader As TextReader
        Private m_writer As TextWriter

        Public Sub New(ByVal reader As TextReader)
            m_reader = reader
        End Sub

        Public Sub New(ByVal writer As TextWriter)
            m_writer = writer
        End Sub

        Public Shared Function OpenRead(ByVal path As String) As KernFileIO
            Return New KernFileIO(New StreamReader(path, New UTF8Encoding(False)))
        End Function

        Public Shared Function OpenWrite(ByVal path As String) As KernFileIO
            Return New KernFileIO(New StreamWriter(path, False, New UTF8Encoding(False)))
        End Function

        ''' <summary>Reads the next line; past the end it throws, as a cut page file is unreadable.</summary>
        Public Sub LoadStringW(ByRef s As String)
            s = m_reader.ReadLine()
            If s Is Nothing Then Throw New EndOfStreamException()
        End Sub

        Public Sub WriteString(ByVal s As String)
            m_writer.WriteLine(s)
        End Sub

        Public Sub Close()
            If m_reader IsNot Nothing Then m_reader.Close()
            If m_writer IsNot Nothing Then m_writer.Close()
        End Sub
    End Class
End Namespace
