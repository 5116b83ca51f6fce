/*
 * Hosts an ActiveX browser control in Windows Forms. AxHost creates the control from its CLSID,
 * AttachInterfaces stores its COM interface in ocx, and CreateSink registers an event sink with
 * the control's connection point. InitBrowser forwards to ocx only after that interface is stored,
 * and DetachSink disconnects the sink.
 */
namespace AxAxBrowse
{
  [System.Windows.Forms.AxHost.ClsidAttribute("{a8f8e829-06da-11d2-8d70-00a0c98b28e2}")]
  [System.ComponentModel.DesignTimeVisible(true)]
  public class AxAxBrowser : System.Windows.Forms.AxHost
  {
    private AxBrowse._AxBrowser ocx = null;
    private AxAxBrowserEventMulticaster eventMulticaster;
    private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
    public AxAxBrowser(): base("a8f8e829-06da-11d2-8d70-00a0c98b28e2")
    {
    }

    public virtual void InitBrowser(ref RepositoryTypeLib.IRepositoryObject theReposObject, ref object vCMHandle)
    {
      // ocx stays null until AttachInterfaces succeeds, so a call made before then throws here.
      if (ocx == null)
      {
        throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InitBrowser", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
      }
      ocx.InitBrowser(ref theReposObject, ref vCMHandle);
    }
    protected override void CreateSink()
    {
      try
      {
        eventMulticaster = new AxAxBrowserEventMulticaster(this);
        // Any failure is swallowed and leaves cookie unset.
        cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(AxBrowse.__AxBrowser));
      }
      catch (System.Exception )
      {
      }
    }
    protected override void DetachSink()
    {
      try
      {
        // If CreateSink failed, cookie is null, and the exception this raises is swallowed.
        cookie.Disconnect();
      }
      catch (System.Exception )
      {
      }
    }
    protected override void AttachInterfaces()
    {
      try
      {
        ocx = (AxBrowse._AxBrowser)GetOcx();
      }
      catch (System.Exception )
      {
      }
    }
  }
  [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
  public class AxAxBrowserEventMulticaster : AxBrowse.__AxBrowser
  {
    /// <summary>
    /// The host control this sink was created for.
    /// </summary>
    private AxAxBrowser parent;

    public AxAxBrowserEventMulticaster(AxAxBrowser parent)
    {
      this.parent = parent;
    }
  }
}
