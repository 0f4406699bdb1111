// Stand-in for System.Management (WMI), whose Mono build throws NotImplementedException.
// Only the processor query that LicenzaImportBilanci.CodiceMacchinaRilevato makes is answered:
// "Select * From Win32_Processor" gives one object whose "ProcessorID" is this machine's processor
// identity, read from /proc/cpuinfo, as upper-case hex digits.
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace System.Management
{
    public class ManagementObjectSearcher
    {
        private readonly string query;

        public ManagementObjectSearcher(string queryString)
        {
            query = queryString;
        }

        public ManagementObjectCollection Get()
        {
            var objects = new List<ManagementObject>();
            if (query.IndexOf("Win32_Processor", StringComparison.OrdinalIgnoreCase) >= 0)
                objects.Add(new ManagementObject(new Dictionary<string, object> { { "ProcessorID", ProcessorId() } }));
            return new ManagementObjectCollection(objects);
        }

        // The processor's identity fields (vendor, family, model, stepping, flags; on Arm the
        // implementer, part and revision), joined and hashed to the 16 hex digits that WMI gives.
        private static string ProcessorId()
        {
            string[] keys = { "vendor_id", "cpu family", "model", "stepping", "flags",
                              "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision", "Features" };
            var identity = new StringBuilder();
            if (File.Exists("/proc/cpuinfo"))
            {
                var firstProcessor = File.ReadAllText("/proc/cpuinfo").Split(new[] { "\n\n" }, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault() ?? "";
                foreach (var line in firstProcessor.Split('\n'))
                {
                    var parts = line.Split(new[] { ':' }, 2);
                    if (parts.Length == 2 && keys.Contains(parts[0].Trim()))
                        identity.Append(parts[0].Trim()).Append('=').Append(parts[1].Trim()).Append(';');
                }
            }
            if (identity.Length == 0)
                identity.Append(Environment.MachineName);
            using (var sha = SHA256.Create())
            {
                var hash = sha.ComputeHash(Encoding.UTF8.GetBytes(identity.ToString()));
                return string.Concat(hash.Take(8).Select(b => b.ToString("X2")));
            }
        }
    }

    public class ManagementObjectCollection : IEnumerable
    {
        private readonly List<ManagementObject> objects;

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
        private readonly Dictionary<string, object> properties;

        internal ManagementObject(Dictionary<string, object> properties)
        {
            this.properties = new Dictionary<string, object>(properties, StringComparer.OrdinalIgnoreCase);
        }

        public object this[string propertyName]
        {
            get { return properties[propertyName]; }
        }
    }
}
