/*
 * Checks that each added Error handler gets its own sink advised on the control's connection
 * point, that the error code passes by reference from sink to sink, and that sinks are unadvised
 * on removal and on Dispose. ControlConnectionPoint records cookies and lookups for the
 * assertions.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices.ComTypes;
using Xunit;

namespace CREATOROCXLib.Tests
{
    /// <summary>
    /// Stands in for the control: it hands out its one connection point, keeps the sinks advised
    /// on it by cookie and fires Error through each of them.
    /// </summary>
    class ControlConnectionPoint : IConnectionPointContainer, IConnectionPoint
    {
        public readonly Dictionary<int, _ExcelCrtEvents> Sinks = new Dictionary<int, _ExcelCrtEvents>();
        public readonly List<int> Unadvised = new List<int>();
        public int Found;
        /// <summary>
        /// Cookies start at 100, so the first handler added gets 100 and the second 101.
        /// </summary>
        int nextCookie = 100;

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            Assert.Equal(typeof(_ExcelCrtEvents).GUID, riid);
            Found++;
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = nextCookie++;
            Sinks.Add(pdwCookie, (_ExcelCrtEvents) pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            // Remove must succeed, so releasing an unknown or already released cookie fails the
            // test.
            Assert.True(Sinks.Remove(dwCookie));
            Unadvised.Add(dwCookie);
        }

        public int Fire(int err)
        {
            // Iterates a copy so handlers may add or remove sinks while firing. One err variable
            // goes by reference through every sink, so each sees the previous one's change and
            // Fire returns the last value.
            foreach (_ExcelCrtEvents sink in new List<_ExcelCrtEvents>(Sinks.Values))
            {
                sink.Error(ref err);
            }
            return err;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
    }

    public class ErrorEventTests
    {
        [Fact]
        public void HandlersGetTheCodeByReferenceUntilRemovedOrDisposed()
        {
            ControlConnectionPoint control = new ControlConnectionPoint();
            _ExcelCrtEvents_EventProvider provider = new _ExcelCrtEvents_EventProvider(control);
            _ExcelCrtEvents_Event events = provider;
            List<string> seen = new List<string>();
            // first zeroes the code, so second sees 0 and Fire returns 0.
            _ExcelCrtEvents_ErrorEventHandler first = (ref int err) => { seen.Add("first " + err); err = 0; };
            _ExcelCrtEvents_ErrorEventHandler second = (ref int err) => { seen.Add("second " + err); };

            events.Error += first;
            events.Error += second;
            Assert.Equal(0, control.Fire((int) XLERROR.errNoData));
            Assert.Equal(new[] { "first 35", "second 0" }, seen);

            // Only first's sink, cookie 100, is released; second leaves errNotOpen at 3.
            events.Error -= first;
            Assert.Equal(new[] { 100 }, control.Unadvised);
            seen.Clear();
            Assert.Equal(3, control.Fire((int) XLERROR.errNotOpen));
            Assert.Equal(new[] { "second 3" }, seen);

            // Dispose releases cookie 101; one lookup served both handlers.
            provider.Dispose();
            Assert.Equal(new[] { 100, 101 }, control.Unadvised);
            Assert.Empty(control.Sinks);
            Assert.Equal(1, control.Found);
        }

        [Fact]
        public void RemoveTakesOneSinkOfAnEqualDelegateAndIgnoresUnknownHandlers()
        {
            ControlConnectionPoint control = new ControlConnectionPoint();
            _ExcelCrtEvents_Event events = new _ExcelCrtEvents_EventProvider(control);
            int calls = 0;
            _ExcelCrtEvents_ErrorEventHandler counter = (ref int err) => { calls++; };

            // Removing a never-added handler is ignored and does not look up the connection point.
            events.Error -= counter;
            Assert.Equal(0, control.Found);

            events.Error += counter;
            events.Error += counter;
            events.Error += (ref int err) => { };
            // An equal but separately created delegate releases one counter sink, cookie 100, so
            // counter then runs once.
            events.Error -= (_ExcelCrtEvents_ErrorEventHandler) Delegate.CreateDelegate(typeof(_ExcelCrtEvents_ErrorEventHandler), counter.Target, counter.Method);
            // A separately written lambda equals no added handler and releases nothing.
            events.Error -= (ref int err) => { };
            control.Fire(1);
            Assert.Equal(1, calls);
            Assert.Equal(new[] { 100 }, control.Unadvised);
        }
    }
}
