// Stand-in for the Windows Indexing Service's IFilter COM interface and the document filters
// behind it (CFilter), which OfficeFileReader uses to take the text out of Word, PowerPoint,
// Excel and PDF files. CFilter is loaded through IPersistFile.Load and hands out the text as
// CHUNK_TEXT chunks: a PDF through PdfPig (one chunk a page), an .xls through NPOI's HSSF (one
// chunk a sheet), and any other file (.doc, .ppt) as the runs of readable text found in its bytes.
// Declared in the global namespace, where OfficeFileReader.vb finds them unqualified.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using UglyToad.PdfPig;
using UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor;

public enum IFILTER_INIT : uint
{
    NONE = 0
}

public enum CHUNKSTATE
{
    CHUNK_TEXT = 1
}

public struct STAT_CHUNK
{
    public CHUNKSTATE flags;
}

public static class FilterInterfaceConst
{
    public const int FILTER_E_END_OF_CHUNKS = unchecked((int)0x80041700);
    public const int FILTER_E_NO_MORE_TEXT = unchecked((int)0x80041701);
    public const int FILTER_S_LAST_TEXT = 0x41709;
}

public interface IFilter
{
    void Init(IFILTER_INIT grfFlags, uint cAttributes, object aAttributes, ref uint pdwFlags);
    void GetChunk(out STAT_CHUNK pStat);
    int GetText(ref uint pcwcBuffer, StringBuilder awcBuffer);
}

public class CFilter : IFilter, IPersistFile
{
    // Shortest run of readable characters taken from a .doc or .ppt.
    const int MinRun = 4;

    string fileName;
    List<string> chunks = new List<string>();
    int chunk = -1;
    int position;

    public void Load(string pszFileName, int dwMode)
    {
        fileName = pszFileName;
        try
        {
            switch (Path.GetExtension(pszFileName).ToLowerInvariant())
            {
                case ".pdf":
                    using (PdfDocument pdf = PdfDocument.Open(pszFileName))
                        chunks = pdf.GetPages().Select(page => ContentOrderTextExtractor.GetText(page)).ToList();
                    break;
                case ".xls":
                    using (FileStream stream = File.OpenRead(pszFileName))
                        chunks = SheetTexts(new HSSFWorkbook(stream));
                    break;
                default:
                    chunks = new List<string> { string.Join("\r\n", ReadableRuns(File.ReadAllBytes(pszFileName))) };
                    break;
            }
        }
        catch (Exception e)
        {
            // A COM filter reports a file it can't read as a failed HRESULT.
            throw new COMException(e.Message, e.HResult);
        }
    }

    static List<string> SheetTexts(HSSFWorkbook book)
    {
        var texts = new List<string>();
        var formatter = new DataFormatter();
        IFormulaEvaluator evaluator = book.GetCreationHelper().CreateFormulaEvaluator();
        for (int i = 0; i < book.NumberOfSheets; i++)
        {
            var lines = new List<string>();
            var rows = book.GetSheetAt(i).GetRowEnumerator();
            while (rows.MoveNext())
                lines.Add(string.Join("\t", ((IRow)rows.Current).Cells.Select(cell => formatter.FormatCellValue(cell, evaluator))));
            texts.Add(string.Join("\r\n", lines));
        }
        return texts;
    }

    // Runs of at least MinRun readable characters, as UTF-16LE or as single bytes, in file order.
    static IEnumerable<string> ReadableRuns(byte[] bytes)
    {
        int i = 0;
        while (i < bytes.Length)
        {
            int wide = 0;
            while (i + 2 * wide + 1 < bytes.Length && IsReadable((char)(bytes[i + 2 * wide] | bytes[i + 2 * wide + 1] << 8)))
                wide++;
            int narrow = 0;
            while (i + narrow < bytes.Length && bytes[i + narrow] < 0x80 && IsReadable((char)bytes[i + narrow]))
                narrow++;
            if (wide >= MinRun)
            {
                yield return Encoding.Unicode.GetString(bytes, i, 2 * wide);
                i += 2 * wide;
            }
            else if (narrow >= MinRun)
            {
                yield return Encoding.ASCII.GetString(bytes, i, narrow);
                i += narrow;
            }
            else
                i++;
        }
    }

    // Latin and Arabic-script text (Persian among it) and line breaks; no control characters.
    static bool IsReadable(char c)
    {
        return c == '\t' || c == '\r' || c == '\n' || (c >= ' ' && c < 0x7F) || (c >= 0xA0 && c < 0x250)
            || (c >= 0x600 && c < 0x700) || c == 0x200C;
    }

    public void Init(IFILTER_INIT grfFlags, uint cAttributes, object aAttributes, ref uint pdwFlags)
    {
        chunk = -1;
        pdwFlags = 0;
    }

    public void GetChunk(out STAT_CHUNK pStat)
    {
        if (chunk + 1 >= chunks.Count)
            throw new COMException("No more chunks.", FilterInterfaceConst.FILTER_E_END_OF_CHUNKS);
        chunk++;
        position = 0;
        pStat = new STAT_CHUNK { flags = CHUNKSTATE.CHUNK_TEXT };
    }

    // Hands out the current chunk's text, at most pcwcBuffer characters a call; the piece that
    // ends the chunk returns FILTER_S_LAST_TEXT, and a call after it FILTER_E_NO_MORE_TEXT.
    public int GetText(ref uint pcwcBuffer, StringBuilder awcBuffer)
    {
        string text = chunks[chunk];
        if (position > text.Length)
        {
            pcwcBuffer = 0;
            return FilterInterfaceConst.FILTER_E_NO_MORE_TEXT;
        }
        int count = Math.Min((int)pcwcBuffer, text.Length - position);
        awcBuffer.Append(text, position, count);
        pcwcBuffer = (uint)count;
        position += count;
        if (position < text.Length)
            return 0;
        position++; // past the end: the next call has no more text
        return FilterInterfaceConst.FILTER_S_LAST_TEXT;
    }

    public void GetClassID(out Guid pClassID)
    {
        pClassID = GetType().GUID;
    }

    public int IsDirty()
    {
        return 1; // S_FALSE: a filter never changes its file.
    }

    public void Save(string pszFileName, bool fRemember)
    {
        throw new NotImplementedException();
    }

    public void SaveCompleted(string pszFileName)
    {
    }

    public void GetCurFile(out string ppszFileName)
    {
        ppszFileName = fileName;
    }
}
