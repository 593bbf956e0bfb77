// Stand-in for the OPC DA server and its automation wrapper: the groups of a connected server.
namespace OPCAutomation
{
    using System;
    using System.Collections;
    using System.Collections.Generic;

    public class StandInGroups : OPCGroups
    {
        private readonly Dictionary<string, Register> device;
        private readonly Dictionary<int, StandInGroup> groups = new Dictionary<int, StandInGroup>();

        internal StandInGroups(Dictionary<string, Register> device)
        {
            this.device = device;
        }

        /// <summary>
        /// Name is ignored in this stub, unlike the automation wrapper, where the new group takes
        /// that name.
        /// </summary>
        public OPCGroup Add(object Name)
        {
            StandInGroup group = new StandInGroup(device, StandInServer.NextHandle());
            groups.Add(group.ServerHandle, group);
            return group;
        }

        /// <summary>
        /// Removes the group with this server handle and stops its updates.
        /// </summary>
        public void Remove(object ItemSpecifier)
        {
            int serverHandle = Convert.ToInt32(ItemSpecifier);
            groups[serverHandle].IsActive = false;
            groups.Remove(serverHandle);
        }

        public void RemoveAll()
        {
            foreach (StandInGroup group in groups.Values)
            {
                group.IsActive = false;
            }
            groups.Clear();
        }

        public IEnumerator GetEnumerator() => throw new NotSupportedException();
        public OPCGroup Item(object ItemSpecifier) => throw new NotSupportedException();
        public OPCGroup GetOPCGroup(object ItemSpecifier) => throw new NotSupportedException();
        public OPCGroup ConnectPublicGroup(string Name) => throw new NotSupportedException();
        public void RemovePublicGroup(object ItemSpecifier) => throw new NotSupportedException();
    }
}
