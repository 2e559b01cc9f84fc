/*
 * Checks __DNS_MX_EventProvider against fake connection point objects. FakeContainer records each
 * connection point lookup and hands out a new FakeConnectionPoint each time, and that point
 * numbers sinks by cookie and logs unadvises. The tests follow the order in which sinks are
 * advised and removed, what Dispose does, and how each sink forwards calls to the one handler it
 * holds.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Xunit;

namespace DnsPlus.Tests
{
    public class EventProviderTests
    {
        /// <summary>Stands in for the component: hands out one connection point per lookup.</summary>
        private class FakeContainer : UCOMIConnectionPointContainer
        {
            /// <summary>
            /// Every interface id asked for, in order, so tests can count how often the provider
            /// looked up a connection point.
            /// </summary>
            public readonly List<Guid> Lookups = new List<Guid>();
            public FakeConnectionPoint Point;

            public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP)
            {
                Lookups.Add(riid);
                // A fresh point per lookup lets a test tell whether the provider reused its first
                // point or fetched another.
                Point = new FakeConnectionPoint();
                ppCP = Point;
            }

            public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) => throw new NotSupportedException();
        }

        private class FakeConnectionPoint : UCOMIConnectionPoint
        {
            public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
            public readonly List<int> Unadvised = new List<int>();
            private int lastCookie;

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                // Cookies start at 1 and count up per point, so the first advised sink gets 1 and
                // the second gets 2.
                pdwCookie = ++lastCookie;
                Sinks.Add(pdwCookie, pUnkSink);
            }

            public void Unadvise(int dwCookie)
            {
                Unadvised.Add(dwCookie);
                Sinks.Remove(dwCookie);
            }

            public void GetConnectionInterface(out Guid pIID) => throw new NotSupportedException();
            public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) => throw new NotSupportedException();
            public void EnumConnections(out UCOMIEnumConnections ppEnum) => throw new NotSupportedException();
        }

        [Fact]
        public void Each_handler_is_advised_and_unadvised_on_its_own()
        {
            var container = new FakeContainer();
            __DNS_MX_Event provider = new __DNS_MX_EventProvider(container);
            __DNS_MX_ErrorEventHandler onError = (ref DNS_Error rc) => { };
            __DNS_MX_RecordFoundEventHandler onRecord = (ref Array rec) => { };

            provider.Error += onError;
            provider.RecordFound += onRecord;
            // Two handlers cause one lookup, for __DNS_MX's GUID, and one sink each on that point:
            // Error as cookie 1, RecordFound as cookie 2.
            var first = container.Point;
            Assert.Equal(new[] { typeof(__DNS_MX).GUID }, container.Lookups);
            Assert.Equal(new[] { 1, 2 }, first.Sinks.Keys);

            // Removing a handler unadvises only its own sink, cookie 2 here.
            provider.RecordFound -= onRecord;
            Assert.Equal(new[] { 2 }, first.Unadvised);
            Assert.Equal(new[] { 1 }, first.Sinks.Keys);

            provider.Error -= onError;
            Assert.Equal(new[] { 2, 1 }, first.Unadvised);

            // Once the last handler is gone, adding one again makes the provider ask the container
            // for a new point instead of reusing the first.
            provider.Error += onError;
            Assert.Equal(2, container.Lookups.Count);
            Assert.NotSame(first, container.Point);
            Assert.Single(container.Point.Sinks);
        }

        [Fact]
        public void Dispose_unadvises_every_sink_and_drops_the_connection_point()
        {
            var container = new FakeContainer();
            var provider = new __DNS_MX_EventProvider(container);
            provider.Error += (ref DNS_Error rc) => { };
            provider.RecordFound += (ref Array rec) => { };
            var first = container.Point;

            // Dispose is expected to unadvise sinks in the order they were advised, and a later
            // handler then needs a new lookup.
            provider.Dispose();

            Assert.Equal(new[] { 1, 2 }, first.Unadvised);
            Assert.Empty(first.Sinks);
            provider.Error += (ref DNS_Error rc) => { };
            Assert.Equal(2, container.Lookups.Count);
        }

        [Fact]
        public void Sinks_forward_calls_and_return_what_the_handler_writes()
        {
            var container = new FakeContainer();
            var provider = new __DNS_MX_EventProvider(container);
            var seen = new List<object>();
            provider.Error += (ref DNS_Error rc) => { seen.Add(rc); rc = DNS_Error.SOCKET_ERROR; };
            provider.RecordFound += (ref Array rec) => { seen.Add(rec); rec = new[] { "mx.example" }; };
            // Sinks are taken by cookie and called through __DNS_MX, the way the component would
            // call them.
            var errorSink = (__DNS_MX)container.Point.Sinks[1];
            var recordSink = (__DNS_MX)container.Point.Sinks[2];

            // The ref arguments carry the handlers' writes back: NO_RECORDS_FOUND goes in and
            // SOCKET_ERROR comes out, and the record array is replaced.
            var code = DNS_Error.NO_RECORDS_FOUND;
            errorSink.Error(ref code);
            Array records = new[] { "10" };
            var sent = records;
            recordSink.RecordFound(ref records);

            Assert.Equal(new object[] { DNS_Error.NO_RECORDS_FOUND, sent }, seen);
            Assert.Equal(DNS_Error.SOCKET_ERROR, code);
            Assert.Equal(new[] { "mx.example" }, records);

            // Each sink holds one delegate; the other event reaching it is dropped.
            errorSink.RecordFound(ref records);
            recordSink.Error(ref code);
            Assert.Equal(2, seen.Count);
            Assert.Equal(DNS_Error.SOCKET_ERROR, code);
        }
    }
}
