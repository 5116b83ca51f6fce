/*
 * Checks that a freshly constructed AxAxBrowser, never hosted, rejects InitBrowser with
 * InvalidActiveXStateException when given a repository object and a null handle.
 */
using System.Threading;
using System.Windows.Forms;
using AxAxBrowse;
using NUnit.Framework;
using RepositoryTypeLib;

/// <summary>
/// AxHost controls must be constructed on a single-threaded apartment thread.
/// </summary>
[TestFixture, Apartment(ApartmentState.STA)]
public class AxAxBrowserTests
{
    class Repository : IRepositoryObject
    {
    }

    [Test]
    public void InitBrowserWithoutControlThrows()
    {
        var browser = new AxAxBrowser();
        IRepositoryObject repository = new Repository();
        object handle = null;
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => browser.InitBrowser(ref repository, ref handle));
    }
}
