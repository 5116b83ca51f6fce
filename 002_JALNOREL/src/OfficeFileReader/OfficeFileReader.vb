' Extracts the plain text of a document through the COM IFilter interface. It loads the file with
' IPersistFile and initialises the filter. It then reads chunk after chunk, and for each text
' chunk pulls text in pieces of up to 1000 characters. Each piece is followed by LF CR. COM
' exceptions are swallowed, so text receives whatever was collected before a failure.
Namespace OfficeFileReader
Public Class OfficeFileReader

    Public Sub GetText(ByVal path As String, ByRef text As String)
        Dim SearchText As String = ""
        Dim WordCount As Integer = 0
        Try
            Dim iFilter As IFilter = CType(New CFilter, IFilter)
            Dim iPersistFile As System.Runtime.InteropServices.ComTypes.IPersistFile = CType(iFilter, System.Runtime.InteropServices.ComTypes.IPersistFile)
            iPersistFile.Load(path, 0)

            Dim flags As UInt32 = 0
            Dim pstat As New STAT_CHUNK()

            iFilter.Init(IFILTER_INIT.NONE, 0, Nothing, flags)

            Dim l As Integer = 0
            ' l is never changed, so this loop ends only when an exception escapes it and is
            ' caught below.
            While l = 0
                iFilter.GetChunk(pstat)

                If pstat.flags = CHUNKSTATE.CHUNK_TEXT Then
                    Dim pcwcOut As UInt32 = 1000
                    Dim lResult As Integer = 0
                    ' Reading continues while GetText returns 0 or FILTER_S_LAST_TEXT; any other
                    ' result ends this chunk.
                    Do While lResult = FilterInterfaceConst.FILTER_S_LAST_TEXT OrElse lResult = 0
                        Try
                            ' GetText overwrites pcwcOut with the count actually written, so it is
                            ' reset each pass, and only that many characters are taken from the
                            ' builder.
                            pcwcOut = 1000
                            Dim sb As New System.Text.StringBuilder(CInt(pcwcOut))
                            lResult = iFilter.GetText(pcwcOut, sb)
                            If lResult >= 0 Then
                                SearchText += sb.ToString(0, pcwcOut)
                            End If
                            SearchText += ControlChars.Lf & ControlChars.Cr
                            WordCount += 1
                        Catch ex As System.Runtime.InteropServices.COMException
                        End Try
                    Loop

                End If
            End While
        Catch COMEx As System.Runtime.InteropServices.COMException
        End Try
        text = SearchText
    End Sub

End Class
End Namespace
