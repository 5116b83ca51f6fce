// Stand-in for the framework's System.Management (WMI), whose Mono version throws
// NotImplementedException. Only what EnvVars.CheckEnvVar uses: the Win32_Environment class,
// one object for each variable of the process's environment, all under the user "<SYSTEM>".
// Put keeps the new value in this assembly's own store for later queries; the process's
// environment is never changed.
using System.Collections;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace System.Management
{
    public class ManagementObjectSearcher
    {
        string queryString;

        public ManagementObjectSearcher(string queryString)
        {
            this.queryString = queryString;
        }

        public ManagementObjectCollection Get()
        {
            string className = Regex.Match(queryString, @"^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase).Groups[1].Value;
            if (!className.Equals("Win32_Environment", StringComparison.OrdinalIgnoreCase))
                throw new NotSupportedException("Only \"SELECT * FROM Win32_Environment\" is known: " + queryString);
            var objects = new List<ManagementObject>();
            foreach (DictionaryEntry variable in Environment.GetEnvironmentVariables())
            {
                string name = (string)variable.Key == "PATH" ? "Path" : (string)variable.Key;
                string value;
                lock (ManagementObject.Store)
                    if (!ManagementObject.Store.TryGetValue(name, out value)) value = (string)variable.Value;
                var env = new ManagementObject();
                env["Name"] = name;
                env["VariableValue"] = value;
                env["UserName"] = "<SYSTEM>";
                objects.Add(env);
            }
            return new ManagementObjectCollection(objects);
        }
    }

    public class ManagementObjectCollection : IEnumerable
    {
        List<ManagementObject> objects;

        internal ManagementObjectCollection(List<ManagementObject> objects)
        {
            this.objects = objects;
        }

        public IEnumerator GetEnumerator()
        {
            return objects.GetEnumerator();
        }
    }

    public class ManagementObject
    {
        // Values written by Put, by variable name.
        internal static readonly Dictionary<string, string> Store = new Dictionary<string, string>();

        Dictionary<string, object> properties = new Dictionary<string, object>();

        public object this[string propertyName]
        {
            get { return properties[propertyName]; }
            set { properties[propertyName] = value; }
        }

        public void Put()
        {
            lock (Store)
                Store[(string)properties["Name"]] = Convert.ToString(properties["VariableValue"]);
        }
    }
}
