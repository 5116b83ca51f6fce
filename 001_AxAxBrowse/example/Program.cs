// Creates the repository browser control and hands it a repository object of its own through
// InitBrowser, then prints the outcome. Without ActiveX hosting (Mono) the control is never
// created, and InitBrowser throws InvalidActiveXStateException.
using System;
using System.Windows.Forms;
using AxAxBrowse;
using RepositoryTypeLib;

class Program
{
    class Repository : IRepositoryObject
    {
    }

    [STAThread]
    static void Main()
    {
        var browser = new AxAxBrowser();
        IRepositoryObject repository = new Repository();
        object handle = null;
        try
        {
            browser.InitBrowser(ref repository, ref handle);
            Console.WriteLine("InitBrowser: the control took the repository object.");
        }
        catch (AxHost.InvalidActiveXStateException e)
        {
            Console.WriteLine("InitBrowser threw " + e.GetType().Name + ": " + e);
        }
    }
}
