// TEMPORARY placeholder (issue 6); replace with the real stand-in.
using System.Text;
public enum IFILTER_INIT : uint { NONE = 0 }
public enum CHUNKSTATE { CHUNK_TEXT = 1 }
public struct STAT_CHUNK { public CHUNKSTATE flags; }
public static class FilterInterfaceConst { public const int FILTER_S_LAST_TEXT = 0x41709; }
public interface IFilter { void Init(IFILTER_INIT grfFlags, uint cAttributes, object aAttributes, ref uint pdwFlags); void GetChunk(out STAT_CHUNK pStat); int GetText(ref uint pcwcBuffer, StringBuilder awcBuffer); }
public class CFilter { }
