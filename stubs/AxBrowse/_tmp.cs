// TEMPORARY placeholder (issue 6); replace with the real stand-in.
namespace RepositoryTypeLib { public interface IRepositoryObject { } }
namespace AxBrowse { public interface _AxBrowser { void InitBrowser(ref RepositoryTypeLib.IRepositoryObject theReposObject, ref object vCMHandle); } public interface __AxBrowser { } }
