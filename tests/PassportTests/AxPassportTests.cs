/*
 * Tests AxPassport with no live ActiveX control behind it. Events are raised by calling
 * AxPassportEventMulticaster directly, as the control would, and methods are called while nothing
 * is attached. Each handler records the sender, a label and the event argument, so the firing
 * order, the values and the sender can be compared.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using AxPASSPORTLib;
using Xunit;

public class AxPassportTests
{
    [Fact]
    public void EveryEventReachesItsHandlerWithTheControlAsSender()
    {
        var control = new AxPassport();
        // Each entry holds the sender, a label and the argument, and the list order is the firing
        // order.
        var seen = new List<object[]>();
        control.OnStatusMessage += (s, e) => seen.Add(new object[] { s, "status", e.message });
        control.OnAvatarNew += (s, e) => seen.Add(new object[] { s, "avatar new", e.handle });
        control.OnAvatarDelete += (s, e) => seen.Add(new object[] { s, "avatar delete", e.handle });
        control.OnAvatarUpdate += (s, e) => seen.Add(new object[] { s, "avatar update", e.handle });
        control.OnSceneNew += (s, e) => seen.Add(new object[] { s, "scene new", e.handle });
        control.OnSceneChange += (s, e) => seen.Add(new object[] { s, "scene change", e.handle });
        control.OnSceneDelete += (s, e) => seen.Add(new object[] { s, "scene delete", e.handle });
        control.OnSceneUpdate += (s, e) => seen.Add(new object[] { s, "scene update", e.handle });

        var sink = new AxPassportEventMulticaster(control);
        sink.OnStatusMessage("connected");
        sink.OnAvatarNew(1);
        sink.OnAvatarDelete(2);
        sink.OnAvatarUpdate(3);
        sink.OnSceneNew(4);
        sink.OnSceneChange(5);
        sink.OnSceneDelete(6);
        // A negative handle checks that the short arrives unchanged and is not treated as
        // unsigned.
        sink.OnSceneUpdate(-7);

        Assert.Equal(new[] { "status", "avatar new", "avatar delete", "avatar update", "scene new", "scene change", "scene delete", "scene update" },
                     seen.ConvertAll(x => (string)x[1]));
        // Handles come back boxed as short, so the expected values have to be short as well,
        // because a boxed int 1 does not equal a boxed short 1.
        Assert.Equal(new object[] { "connected", (short)1, (short)2, (short)3, (short)4, (short)5, (short)6, (short)-7 },
                     seen.ConvertAll(x => x[2]));
        // The sender is the AxPassport itself, not the multicaster that raised the event.
        Assert.All(seen, x => Assert.Same(control, x[0]));
    }

    [Fact]
    public void AnEventWithoutHandlerIsDropped()
    {
        // The test passes if nothing throws, so firing an event that has no subscriber must do
        // nothing.
        new AxPassportEventMulticaster(new AxPassport()).OnSceneNew(1);
    }

    [Fact]
    public void MethodWithoutAttachedControlThrows()
    {
        var control = new AxPassport();
        // GetVersion and Register need an attached ActiveX control, so on a bare AxPassport both
        // throw InvalidActiveXStateException.
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => control.GetVersion());
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => control.Register(1));
    }
}
