// Stand-in for the interop assemblies of the ActiveX repository browser (AxBrowse) and of the
// repository type library (RepositoryTypeLib) that AxAxBrowse compiles against. Only the
// interfaces AxAxBrowse names; no ActiveX control stands behind them here.
namespace RepositoryTypeLib
{
    public interface IRepositoryObject
    {
    }
}

namespace AxBrowse
{
    // The control's dispatch interface.
    public interface _AxBrowser
    {
        void InitBrowser(ref RepositoryTypeLib.IRepositoryObject theReposObject, ref object vCMHandle);
    }

    // The control's event interface; the control raises no events that AxAxBrowse forwards.
    public interface __AxBrowser
    {
    }
}
