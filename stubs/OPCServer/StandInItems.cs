// Stand-in for the OPC DA server and its automation wrapper: the items of a group.
namespace OPCAutomation
{
    using System;
    using System.Collections;
    using System.Collections.Generic;

    public class StandInItems : OPCItems
    {
        private readonly Dictionary<string, Register> device;
        private readonly List<StandInItem> items = new List<StandInItem>();

        internal StandInItems(Dictionary<string, Register> device)
        {
            this.device = device;
        }

        internal StandInItem Find(object serverHandle)
        {
            return items.Find(item => item.ServerHandle == Convert.ToInt32(serverHandle));
        }

        public IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }

        /// <summary>
        /// Reads entries 1 to NumItems. An empty or blank item ID gets OPCInvalidItemID and server
        /// handle 0; the others get a fresh server handle on the device's register of that ID.
        /// </summary>
        public void AddItems(int NumItems, ref Array ItemIDs, ref Array ClientHandles, out Array ServerHandles, out Array Errors, object RequestedDataTypes, object AccessPaths)
        {
            // RequestedDataTypes and AccessPaths are ignored in this stub, unlike the wrapper,
            // which passes them to the server with each item.
            int[] serverHandles = new int[NumItems], errors = new int[NumItems];
            for (int i = 1; i <= NumItems; i++)
            {
                string itemID = Convert.ToString(ItemIDs.GetValue(i));
                if (string.IsNullOrWhiteSpace(itemID))
                {
                    errors[i - 1] = (int)OPCErrors.OPCInvalidItemID;
                    continue;
                }
                Register register;
                lock (device)
                {
                    if (!device.TryGetValue(itemID, out register))
                    {
                        register = new Register();
                        device.Add(itemID, register);
                    }
                }
                StandInItem item = new StandInItem(register, Convert.ToInt32(ClientHandles.GetValue(i)), StandInServer.NextHandle());
                items.Add(item);
                serverHandles[i - 1] = item.ServerHandle;
            }
            ServerHandles = StandInServer.OneBased(serverHandles);
            Errors = StandInServer.OneBased(errors);
        }

        public OPCGroup Parent => throw new NotSupportedException();
        public short DefaultRequestedDataType { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public string DefaultAccessPath { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public bool DefaultIsActive { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        /// <summary>
        /// Count throws in this stub, whereas the wrapper's collection returns its number of items.
        /// </summary>
        public int Count => throw new NotSupportedException();
        public OPCItem Item(object ItemSpecifier) => throw new NotSupportedException();
        public OPCItem GetOPCItem(int ServerHandle) => throw new NotSupportedException();
        public OPCItem AddItem(string ItemID, int ClientHandle) => throw new NotSupportedException();
        public void Remove(int NumItems, ref Array ServerHandles, out Array Errors) => throw new NotSupportedException();
        public void Validate(int NumItems, ref Array ItemIDs, out Array Errors, object RequestedDataTypes, object AccessPaths) => throw new NotSupportedException();
        public void SetActive(int NumItems, ref Array ServerHandles, bool ActiveState, out Array Errors) => throw new NotSupportedException();
        public void SetClientHandles(int NumItems, ref Array ServerHandles, ref Array ClientHandles, out Array Errors) => throw new NotSupportedException();
        public void SetDataTypes(int NumItems, ref Array ServerHandles, ref Array RequestedDataTypes, out Array Errors) => throw new NotSupportedException();
    }
}
