Imports System.IO

Namespace WelleLix.BZip2
    ''' <summary>
    ''' An example class to demonstrate compression and decompression of Bzip2 streams.
    ''' </summary>
    Public NotInheritable Class BZip2

        ''' <summary>
        ''' Private constructor.  This class should not be instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Decompress BZip2 data
        ''' </summary>
        ''' <param name="inStream">An input stream of data to be decompressed</param>
        ''' <param name="outStream">The output stream used to write the uncompress data</param>
        Public Shared Sub Decompress(ByVal inStream As Stream, ByVal outStream As Stream)
            ' Both streams are checked before either is opened or read.
            If inStream Is Nothing Then
                Throw New ArgumentNullException("inStream")
            End If
            If outStream Is Nothing Then
                Throw New ArgumentNullException("outStream")
            End If

            ' Disposes the caller's outStream when decompression ends, even when it fails.
            Using bos As Stream = outStream
                Using bzis As BZip2InputStream = New BZip2InputStream(inStream)
                    ' ReadByte returns -1 at end of data, so bytes are copied one at a time until
                    ' then.
                    Dim b As Integer = bzis.ReadByte()
                    While b <> -1
                        outStream.WriteByte(CByte(b))
                        b = bzis.ReadByte()
                    End While
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Compress a stream
        ''' </summary>
        ''' <param name="inStream">The input stream of data to be compressed</param>
        ''' <param name="outStream">The output stream used to write the compressed data</param>
        ''' <param name="blockSize">The block size to be used</param>
        Public Shared Sub Compress(ByVal inStream As Stream, ByVal outStream As Stream, ByVal blockSize As Integer)
            If inStream Is Nothing Then
                Throw New ArgumentNullException("inStream")
            End If
            If outStream Is Nothing Then
                Throw New ArgumentNullException("outStream")
            End If

            ' Disposes the caller's inStream on exit; empty input writes no bytes through bzos.
            Using bis As Stream = inStream
                ' bzos is disposed before inStream, as nested Using blocks unwind innermost first.
                Using bzos As BZip2OutputStream = New BZip2OutputStream(outStream, blockSize)
                    ' Same -1 end marker as in Decompress.
                    Dim b As Integer = inStream.ReadByte()
                    While b <> -1
                        bzos.WriteByte(CByte(b))
                        b = inStream.ReadByte()
                    End While
                End Using
            End Using
        End Sub
    End Class
End Namespace
