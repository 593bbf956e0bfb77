/*
 * Checks the event providers without COM. A test double plays both the connection point container
 * and the connection point, and each provider is built by reflection from its interface's
 * ComEventInterface attribute. The sinks it advises are then called directly, as the server would
 * call them. Warning 618 is silenced because the UCOMI interfaces used here are marked obsolete.
 */
#pragma warning disable 618
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using OPCAutomation;
using Xunit;

public class EventProviderTests
{
    /// <summary>Test double of a COM object's connection point and its container.</summary>
    class ConnectionPoint : UCOMIConnectionPointContainer, UCOMIConnectionPoint
    {
        /// <summary>
        /// Requested keeps the IID last asked for, Sinks maps each live cookie to its sink, and
        /// Unadvised lists cookies in the order they were released.
        /// </summary>
        public Guid Requested;
        public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
        public readonly List<int> Unadvised = new List<int>();

        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { Requested = riid; ppCP = this; }
        /// <summary>
        /// Cookies count up from 1 while nothing is removed, so two adds give 1 and 2.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = Sinks.Count + 1; Sinks.Add(pdwCookie, pUnkSink); }
        public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); Unadvised.Add(dwCookie); }
        /// <summary>
        /// A provider call to any of these fails the test by throwing.
        /// </summary>
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotSupportedException(); }
    }

    /// <summary>Makes the provider of T as the runtime makes it for a COM object's events.</summary>
    static T Provider<T>(ConnectionPoint point)
    {
        var attribute = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(T), typeof(ComEventInterfaceAttribute));
        // NonPublic lets this reach a constructor that is not public; its one argument is the
        // container the provider searches.
        return (T)Activator.CreateInstance(attribute.EventProvider, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new object[] { point }, null);
    }

    [Fact]
    public void EachHandlerAdvisesItsOwnSinkAndRemovingOneUnadvisesOnlyItsCookie()
    {
        var point = new ConnectionPoint();
        var events = Provider<DIOPCGroupEvent_Event>(point);
        int first = 0, second = 0;
        DIOPCGroupEvent_DataChangeEventHandler firstHandler = (int id, int n, ref Array h, ref Array v, ref Array q, ref Array t) => first = id;
        DIOPCGroupEvent_DataChangeEventHandler secondHandler = (int id, int n, ref Array h, ref Array v, ref Array q, ref Array t) => second = id;

        events.DataChange += firstHandler;
        events.DataChange += secondHandler;
        // The first add asked the container for DIOPCGroupEvent's connection point.
        Assert.Equal(typeof(DIOPCGroupEvent).GUID, point.Requested);
        Assert.Equal(new[] { 1, 2 }, point.Sinks.Keys.ToArray());

        Array none = null;
        ((DIOPCGroupEvent)point.Sinks[2]).DataChange(7, 0, ref none, ref none, ref none, ref none);
        Assert.Equal(new[] { 0, 7 }, new[] { first, second });

        events.DataChange -= firstHandler;
        // Only cookie 1 is released, and sink 2 still delivers id 9 to the second handler.
        Assert.Equal(new[] { 1 }, point.Unadvised);
        ((DIOPCGroupEvent)point.Sinks[2]).DataChange(9, 0, ref none, ref none, ref none, ref none);
        Assert.Equal(new[] { 0, 9 }, new[] { first, second });
    }

    [Fact]
    public void RemovingAHandlerBeforeAnyAddDoesNothing()
    {
        var point = new ConnectionPoint();
        var groups = Provider<DIOPCGroupsEvent_Event>(point);
        var group = Provider<DIOPCGroupEvent_Event>(point);
        var server = Provider<DIOPCServerEvent_Event>(point);

        groups.GlobalDataChange -= delegate { };
        group.DataChange -= delegate { };
        group.AsyncReadComplete -= delegate { };
        group.AsyncWriteComplete -= delegate { };
        group.AsyncCancelComplete -= delegate { };
        server.ServerShutDown -= delegate { };
        // With no handler ever added, none of the six removals unadvises anything.
        Assert.Empty(point.Unadvised);
    }
}
