/*
 * Runs _DPassportEvents_EventProvider against FakeControl. FindConnectionPoint answers with the
 * fake itself, which hands out cookies from 42 upward and records the interface asked for, the
 * advised sinks and every unadvised cookie. The tests check that each add advises exactly one
 * sink, that a remove unadvises only the cookie of the matching handler, and that teardown
 * unadvises all remaining cookies. The Fire methods call every advised sink directly, the way the
 * control raises events.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices.ComTypes;
using PASSPORTLib;
using Xunit;

/// <summary>
/// Plays the control's side: a connection point container with one connection point.
/// </summary>
class FakeControl : IConnectionPointContainer, IConnectionPoint
{
    /// <summary>
    /// Set by FindConnectionPoint so a test can check which interface the provider asked for.
    /// </summary>
    public Guid AskedFor;
    /// <summary>
    /// Maps cookie to sink; Add would throw on a duplicate cookie, but cookies only ever grow.
    /// </summary>
    public readonly Dictionary<int, _DPassportEvents> Sinks = new Dictionary<int, _DPassportEvents>();
    public readonly List<int> Unadvised = new List<int>();
    /// <summary>
    /// The pre-increment in Advise makes the first cookie 42, then 43 and 44.
    /// </summary>
    int nextCookie = 41;

    public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { AskedFor = riid; ppCP = this; }
    /// <summary>
    /// The cast throws InvalidCastException if the provider advises an object that does not
    /// implement _DPassportEvents.
    /// </summary>
    public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++nextCookie; Sinks.Add(pdwCookie, (_DPassportEvents)pUnkSink); }
    public void Unadvise(int dwCookie) { Unadvised.Add(dwCookie); Sinks.Remove(dwCookie); }

    /// <summary>
    /// This enumerates Sinks.Values, so a handler that unadvised during the call would change the
    /// dictionary while it is being enumerated and make the loop throw.
    /// </summary>
    public void FireStatusMessage(string message) { foreach (var sink in Sinks.Values) sink.OnStatusMessage(message); }
    public void FireSceneChange(short handle) { foreach (var sink in Sinks.Values) sink.OnSceneChange(handle); }

    /// <summary>
    /// The provider paths exercised here do not call these members, and any call throws.
    /// </summary>
    public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }
    public void GetConnectionInterface(out Guid pIID) { throw new NotImplementedException(); }
    public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotImplementedException(); }
    public void EnumConnections(out IEnumConnections ppEnum) { throw new NotImplementedException(); }
}

public class EventProviderTests
{
    [Fact]
    public void AddAdvisesASinkAndRemoveUnadvisesItsCookie()
    {
        var control = new FakeControl();
        _DPassportEvents_Event events = new _DPassportEvents_EventProvider(control);
        var first = new List<string>();
        var second = new List<string>();
        var scenes = new List<short>();
        _DPassportEvents_OnStatusMessageEventHandler firstHandler = m => first.Add(m);
        _DPassportEvents_OnStatusMessageEventHandler secondHandler = m => second.Add(m);

        events.OnStatusMessage += firstHandler;
        events.OnStatusMessage += secondHandler;
        events.OnSceneChange += h => scenes.Add(h);
        // The first add looks up the connection point by the GUID of the source interface.
        Assert.Equal(typeof(_DPassportEvents).GUID, control.AskedFor);
        // Three adds give three sinks even though two of them are on the same event.
        Assert.Equal(new[] { 42, 43, 44 }, control.Sinks.Keys);

        control.FireStatusMessage("one");
        control.FireSceneChange(9);
        // Removing firstHandler unadvises only cookie 42, so secondHandler still receives "two".
        events.OnStatusMessage -= firstHandler;
        control.FireStatusMessage("two");

        Assert.Equal(new[] { 42 }, control.Unadvised);
        Assert.Equal(new[] { "one" }, first);
        Assert.Equal(new[] { "one", "two" }, second);
        // The scene list holds 9 only once, because only the sink advised for OnSceneChange
        // forwards that call.
        Assert.Equal(new short[] { 9 }, scenes);
    }

    [Fact]
    public void RemovingAHandlerThatWasNotAddedUnadvisesNothing()
    {
        var control = new FakeControl();
        _DPassportEvents_Event events = new _DPassportEvents_EventProvider(control);
        // Removing from an event that has no sink does nothing, and the remove from OnAvatarDelete
        // below does nothing either.
        events.OnAvatarNew -= h => { };
        events.OnAvatarNew += h => { };
        events.OnAvatarDelete -= h => { };
        Assert.Empty(control.Unadvised);
        // Only the single add advised a sink.
        Assert.Single(control.Sinks);
    }

    [Fact]
    public void DisposeUnadvisesEverySinkStillAdvised()
    {
        var control = new FakeControl();
        // It is kept as the concrete type because Dispose is called on the class, while the events
        // go through the interface.
        var provider = new _DPassportEvents_EventProvider(control);
        _DPassportEvents_Event events = provider;
        events.OnSceneNew += h => { };
        events.OnAvatarUpdate += h => { };
        // The fake connection point is no COM object, so releasing it throws after the unadvise.
        Assert.Throws<ArgumentException>(() => provider.Dispose());
        // Both cookies were unadvised in advising order before the exception, so the unadvise loop
        // finished.
        Assert.Equal(new[] { 42, 43 }, control.Unadvised);
    }
}
