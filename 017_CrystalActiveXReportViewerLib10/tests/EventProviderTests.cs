using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using CrystalActiveXReportViewerLib10;
using Xunit;

#pragma warning disable 618
public class EventProviderTests
{
    // Test double for the viewer's connection point: it records the sinks advised on it.
    private class Point : UCOMIConnectionPoint, UCOMIConnectionPointContainer
    {
        public Guid Asked;
        public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
        private int next = 100;
        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { Asked = riid; ppCP = this; }
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = next++; Sinks.Add(pdwCookie, pUnkSink); }
        public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { ppCPC = this; }
        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotSupportedException(); }
    }

    // Subscribing advises one sink per handler on the selection-event connection point; the viewer's
    // call on a sink reaches its handler; unsubscribing unadvises exactly that handler's sink.
    [Fact]
    public void HandlersAreAdvisedCalledAndUnadvisedBySink()
    {
        var point = new Point();
        var provider = new _ICRViewerSelectionEvents_EventProvider(point);
        uint first = 0, second = 0;
        _ICRViewerSelectionEvents_SelectionStatusUpdateEventHandler a = f => first = f, b = f => second = f;
        provider.SelectionStatusUpdate += a;
        provider.SelectionStatusUpdate += b;

        Assert.Equal(new Guid("c6f8a46c-b1b3-42a0-9c6a-8f65dc112e30"), point.Asked);
        Assert.Equal(2, point.Sinks.Count);
        ((_ICRViewerSelectionEvents)point.Sinks[100]).SelectionStatusUpdate(7);
        Assert.Equal(7u, first);
        Assert.Equal(0u, second);

        provider.SelectionStatusUpdate -= a;
        Assert.Equal(new[] { 101 }, point.Sinks.Keys);

        // A handler removed before any was added leaves nothing to unadvise.
        new _ICRViewerSelectionEvents_EventProvider(point).SelectionStatusUpdate -= b;
        Assert.Equal(new[] { 101 }, point.Sinks.Keys);
    }
}
