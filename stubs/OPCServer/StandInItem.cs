// Stand-in for the OPC DA server and its automation wrapper: one item, on a register of the device.
namespace OPCAutomation
{
    using System;

    public class StandInItem : OPCItem
    {
        internal readonly Register Register;

        internal StandInItem(Register register, int clientHandle, int serverHandle)
        {
            Register = register;
            ClientHandle = clientHandle;
            ServerHandle = serverHandle;
        }

        public int ClientHandle { get; set; }
        public int ServerHandle { get; private set; }
        public object Value { get; private set; }
        public int Quality { get; private set; }
        public DateTime TimeStamp { get; private set; }

        /// <summary>
        /// The simulated device has no cache: either source reads the register.
        /// </summary>
        public void Read(short Source, out object Value, out object Quality, out object TimeStamp)
        {
            Register read = Register.Copy();
            Value = this.Value = read.Value;
            Quality = this.Quality = read.Quality;
            TimeStamp = this.TimeStamp = read.TimeStamp;
        }

        public OPCGroup Parent => throw new NotSupportedException();
        public string AccessPath => throw new NotSupportedException();
        public int AccessRights => throw new NotSupportedException();
        public string ItemID => throw new NotSupportedException();
        public bool IsActive { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public short RequestedDataType { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public short CanonicalDataType => throw new NotSupportedException();
        public short EUType => throw new NotSupportedException();
        public object EUInfo => throw new NotSupportedException();
        /// <summary>
        /// Throws in this stub, unlike the wrapper's OPCItem, which writes the value to the server;
        /// here writes go through the group's SyncWrite or AsyncWrite.
        /// </summary>
        public void Write(object Value) => throw new NotSupportedException();
    }
}
