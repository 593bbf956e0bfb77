// Stand-in for the OPC DA server and its automation wrapper: a group. Its events are posted
// through the SynchronizationContext of the thread that made it (the UI thread in the program,
// as COM does), or the thread pool where there was none.
namespace OPCAutomation
{
    using System;
    using System.Collections.Generic;
    using System.Threading;

    public class StandInGroup : OPCGroup
    {
        private readonly StandInItems items;
        private readonly SynchronizationContext context = SynchronizationContext.Current;
        /// <summary>
        /// What DataChange last reported of each item; empty while updates are stopped.
        /// </summary>
        private readonly Dictionary<StandInItem, Register> reported = new Dictionary<StandInItem, Register>();
        private Timer timer;
        private bool isActive, isSubscribed;
        private int updateRate, lastCancelID;

        internal StandInGroup(Dictionary<string, Register> device, int serverHandle)
        {
            items = new StandInItems(device);
            ServerHandle = serverHandle;
        }

        public event DIOPCGroupEvent_DataChangeEventHandler DataChange;
        public event DIOPCGroupEvent_AsyncReadCompleteEventHandler AsyncReadComplete;
        public event DIOPCGroupEvent_AsyncWriteCompleteEventHandler AsyncWriteComplete;
        public event DIOPCGroupEvent_AsyncCancelCompleteEventHandler AsyncCancelComplete;

        public int ServerHandle { get; private set; }

        public OPCItems OPCItems
        {
            get { return items; }
        }

        public bool IsActive
        {
            get { return isActive; }
            set { isActive = value; Schedule(); }
        }

        public bool IsSubscribed
        {
            get { return isSubscribed; }
            set { isSubscribed = value; Schedule(); }
        }

        public int UpdateRate
        {
            get { return updateRate; }
            set { updateRate = value; Schedule(); }
        }

        /// <summary>
        /// Runs the update timer while the group is active and subscribed. Once stopped, no
        /// DataChange is posted, and the next run reports every item first.
        /// </summary>
        private void Schedule()
        {
            lock (reported)
            {
                if (timer != null)
                {
                    timer.Dispose();
                }
                timer = null;
                if (isActive && isSubscribed)
                {
                    timer = new Timer(Update, null, updateRate, updateRate);
                }
                else
                {
                    reported.Clear();
                }
            }
        }

        /// <summary>
        /// Raises DataChange with the items whose value or quality differs from what it last
        /// reported, and nothing when nothing changed.
        /// </summary>
        private void Update(object state)
        {
            lock (reported)
            {
                if (timer == null)
                {
                    return;
                }
                List<KeyValuePair<int, Register>> changes = new List<KeyValuePair<int, Register>>();
                foreach (StandInItem item in items)
                {
                    Register read = item.Register.Copy(), last;
                    if (!reported.TryGetValue(item, out last) || read.Value != last.Value || read.Quality != last.Quality)
                    {
                        reported[item] = read;
                        changes.Add(new KeyValuePair<int, Register>(item.ClientHandle, read));
                    }
                }
                if (changes.Count > 0)
                {
                    Array[] columns = Columns(changes);
                    Post(() => DataChange?.Invoke(0, changes.Count, ref columns[0], ref columns[1], ref columns[2], ref columns[3]));
                }
            }
        }

        /// <summary>
        /// The client handles, values, qualities and time stamps of these reads.
        /// </summary>
        private static Array[] Columns(List<KeyValuePair<int, Register>> reads)
        {
            return new[]
            {
                StandInServer.OneBased(reads.ConvertAll(read => read.Key)),
                StandInServer.OneBased(reads.ConvertAll(read => (object)read.Value.Value)),
                StandInServer.OneBased(reads.ConvertAll(read => read.Value.Quality)),
                StandInServer.OneBased(reads.ConvertAll(read => read.Value.TimeStamp)),
            };
        }

        private void Post(Action raise)
        {
            if (context != null)
            {
                context.Post(state => raise(), null);
            }
            else
            {
                ThreadPool.QueueUserWorkItem(state => raise());
            }
        }

        /// <summary>
        /// Converts each value to a 16-bit register value and stores it with a new time stamp.
        /// An unknown handle gets OPCInvalidHandle, a value that does not convert OPCBadType.
        /// </summary>
        private Array Write(int NumItems, Array ServerHandles, Array Values)
        {
            int[] errors = new int[NumItems];
            for (int i = 1; i <= NumItems; i++)
            {
                StandInItem item = items.Find(ServerHandles.GetValue(i));
                if (item == null)
                {
                    errors[i - 1] = (int)OPCErrors.OPCInvalidHandle;
                    continue;
                }
                try
                {
                    short value = Convert.ToInt16(Values.GetValue(i));
                    lock (item.Register)
                    {
                        item.Register.Value = value;
                        item.Register.TimeStamp = DateTime.UtcNow;
                    }
                }
                catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
                {
                    errors[i - 1] = (int)OPCErrors.OPCBadType;
                }
            }
            return StandInServer.OneBased(errors);
        }

        public void SyncWrite(int NumItems, ref Array ServerHandles, ref Array Values, out Array Errors)
        {
            Errors = Write(NumItems, ServerHandles, Values);
        }

        /// <summary>
        /// Fills Errors and CancelID at once; AsyncReadComplete brings the valid items later.
        /// </summary>
        public void AsyncRead(int NumItems, ref Array ServerHandles, out Array Errors, int TransactionID, out int CancelID)
        {
            int[] errors = new int[NumItems];
            List<KeyValuePair<int, Register>> reads = new List<KeyValuePair<int, Register>>();
            for (int i = 1; i <= NumItems; i++)
            {
                StandInItem item = items.Find(ServerHandles.GetValue(i));
                if (item == null)
                {
                    errors[i - 1] = (int)OPCErrors.OPCInvalidHandle;
                }
                else
                {
                    reads.Add(new KeyValuePair<int, Register>(item.ClientHandle, item.Register.Copy()));
                }
            }
            Errors = StandInServer.OneBased(errors);
            CancelID = ++lastCancelID;
            Array[] columns = Columns(reads);
            Array readErrors = StandInServer.OneBased(new int[reads.Count]);
            Post(() => AsyncReadComplete?.Invoke(TransactionID, reads.Count, ref columns[0], ref columns[1], ref columns[2], ref columns[3], ref readErrors));
        }

        /// <summary>
        /// Writes at once and fills Errors and CancelID; AsyncWriteComplete brings the results of
        /// the valid items later.
        /// </summary>
        public void AsyncWrite(int NumItems, ref Array ServerHandles, ref Array Values, out Array Errors, int TransactionID, out int CancelID)
        {
            Errors = Write(NumItems, ServerHandles, Values);
            CancelID = ++lastCancelID;
            List<int> clientHandles = new List<int>(), results = new List<int>();
            for (int i = 1; i <= NumItems; i++)
            {
                StandInItem item = items.Find(ServerHandles.GetValue(i));
                if (item != null)
                {
                    clientHandles.Add(item.ClientHandle);
                    results.Add((int)Errors.GetValue(i));
                }
            }
            Array handles = StandInServer.OneBased(clientHandles), writeErrors = StandInServer.OneBased(results);
            Post(() => AsyncWriteComplete?.Invoke(TransactionID, clientHandles.Count, ref handles, ref writeErrors));
        }

        public void SyncRead(short Source, int NumItems, ref Array ServerHandles, out Array Values, out Array Errors, out object Qualities, out object TimeStamps) => throw new NotSupportedException();
        public void AsyncRefresh(short Source, int TransactionID, out int CancelID) => throw new NotSupportedException();
        public void AsyncCancel(int CancelID) => throw new NotSupportedException();
    }
}
