// TEMPORARY placeholder (issue 6); replace with the real stand-in.
namespace System.Management
{
    public class ManagementObject { public object this[string name] { get { return null; } set { } } public void Put() { } }
    public class ManagementObjectCollection : System.Collections.Generic.List<ManagementObject> { }
    public class ManagementObjectSearcher { public ManagementObjectSearcher(string q) { } public ManagementObjectCollection Get() { return new ManagementObjectCollection(); } }
}
