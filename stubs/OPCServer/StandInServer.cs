// Stand-in for the OPC DA server and its automation wrapper, which need COM and a Windows DLL
// that are not to be had here. New OPCServer() makes this server; Connect opens a simulated
// device of 16-bit registers by item ID, kept for the life of the process.
namespace OPCAutomation
{
    using System;
    using System.Collections.Generic;
    using System.Threading;

    /// <summary>
    /// One register of a simulated device: it starts at 0 with good quality.
    /// </summary>
    internal sealed class Register
    {
        public short Value;
        public short Quality = (short)OPCQuality.OPCQualityGood;
        public DateTime TimeStamp = DateTime.UtcNow;

        public Register Copy()
        {
            lock (this)
            {
                return (Register)MemberwiseClone();
            }
        }
    }

    public class StandInServer : OPCServer
    {
        private static readonly Dictionary<string, Dictionary<string, Register>> devices = new Dictionary<string, Dictionary<string, Register>>();
        private static int lastHandle;
        private StandInGroups groups;

        internal static int NextHandle()
        {
            return Interlocked.Increment(ref lastHandle);
        }

        /// <summary>
        /// Arrays handed to the client are 1-based, as a COM server's SAFEARRAYs are.
        /// </summary>
        internal static Array OneBased<T>(IList<T> values)
        {
            Array array = Array.CreateInstance(typeof(T), new[] { values.Count }, new[] { 1 });
            for (int i = 0; i < values.Count; i++)
            {
                array.SetValue(values[i], i + 1);
            }
            return array;
        }

        public OPCGroups OPCGroups
        {
            get { return groups; }
        }

        public void Connect(string ProgID, object Node)
        {
            Dictionary<string, Register> device;
            lock (devices)
            {
                if (!devices.TryGetValue(ProgID, out device))
                {
                    device = new Dictionary<string, Register>();
                    devices.Add(ProgID, device);
                }
            }
            groups = new StandInGroups(device);
        }

        public void Disconnect()
        {
            groups.RemoveAll();
            groups = null;
        }

        public object GetOPCServers(object Node) => throw new NotSupportedException();
        public OPCBrowser CreateBrowser() => throw new NotSupportedException();
        public string GetErrorString(int ErrorCode) => throw new NotSupportedException();
        public object QueryAvailableLocaleIDs() => throw new NotSupportedException();
        public void QueryAvailableProperties(string ItemID, out int Count, out Array PropertyIDs, out Array Descriptions, out Array DataTypes) => throw new NotSupportedException();
        public void GetItemProperties(string ItemID, int Count, ref Array PropertyIDs, out Array PropertyValues, out Array Errors) => throw new NotSupportedException();
        public void LookupItemIDs(string ItemID, int Count, ref Array PropertyIDs, out Array NewItemIDs, out Array Errors) => throw new NotSupportedException();
    }
}
