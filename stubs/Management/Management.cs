// Stand-in for System.Management (WMI queries), which throws NotImplementedException under Mono.
// Answers "select * from Win32_DiskPartition" from this machine's block devices (/sys/block).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace System.Management
{
    /// <summary>Runs a "select * from Class" query; Get returns one ManagementObject per instance.</summary>
    public class ManagementObjectSearcher
    {
        private readonly string queryString;

        public ManagementObjectSearcher(string queryString)
        {
            this.queryString = queryString;
        }

        public ManagementObjectCollection Get()
        {
            Match m = Regex.Match(queryString, @"^\s*select\s+\*\s+from\s+(\w+)\s*$", RegexOptions.IgnoreCase);
            if (m.Success && m.Groups[1].Value.Equals("Win32_DiskPartition", StringComparison.OrdinalIgnoreCase))
                return new ManagementObjectCollection(DiskPartitions());
            throw new NotSupportedException("WMI query not answered on this machine: " + queryString);
        }

        /// <summary>
        /// The partitions of each physical disk (a /sys/block entry with a device), disks in name order.
        /// A disk without a partition table holds its file system on the whole disk and counts as one partition.
        /// Sizes in sysfs are in 512-byte sectors.
        /// </summary>
        private static IList<ManagementObject> DiskPartitions()
        {
            var list = new List<ManagementObject>();
            string[] disks = Directory.Exists("/sys/block")
                ? Directory.GetDirectories("/sys/block").Where(d => Directory.Exists(Path.Combine(d, "device")))
                           .OrderBy(d => d, StringComparer.Ordinal).ToArray()
                : new string[0];
            for (int disk = 0; disk < disks.Length; disk++)
            {
                ulong blockSize = Read(disks[disk], "queue/logical_block_size");
                var parts = Directory.GetDirectories(disks[disk]).Where(p => File.Exists(Path.Combine(p, "partition")))
                                     .OrderBy(p => Read(p, "partition")).ToList();
                if (parts.Count == 0) parts.Add(disks[disk]);
                foreach (string part in parts)
                    list.Add(new ManagementObject(new[] { new PropertyData("NumberOfBlocks", Read(part, "size") * 512 / blockSize) }));
            }
            return list;
        }

        private static ulong Read(string dir, string file)
        {
            return ulong.Parse(File.ReadAllText(Path.Combine(dir, file)).Trim());
        }
    }

    public class ManagementObjectCollection : ReadOnlyCollection<ManagementObject>
    {
        internal ManagementObjectCollection(IList<ManagementObject> list) : base(list)
        {
        }
    }

    /// <summary>One instance of a WMI class: its named property values.</summary>
    public class ManagementObject
    {
        internal ManagementObject(IList<PropertyData> properties)
        {
            Properties = new PropertyDataCollection(properties);
        }

        public PropertyDataCollection Properties { get; private set; }
    }

    public class PropertyDataCollection : ReadOnlyCollection<PropertyData>
    {
        internal PropertyDataCollection(IList<PropertyData> list) : base(list)
        {
        }
    }

    public class PropertyData
    {
        internal PropertyData(string name, object value)
        {
            Name = name;
            Value = value;
        }

        public string Name { get; private set; }

        public object Value { get; private set; }
    }
}
