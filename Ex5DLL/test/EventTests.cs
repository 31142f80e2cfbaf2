/*
 * Tests that device events reach handlers added on the coclass and on an event provider, that a
 * handler's ref Cancel gets back to the event source, that one handler can be removed while the
 * others stay, and that Dispose ends the provider's subscriptions while a later add subscribes
 * again.
 */
using System.Collections.Generic;
using Ex5DLL;
using Xunit;

public class EventTests
{
    [Fact]
    public void ADeviceEventReachesAHandlerOnTheCoclassAndItsCancelComesBack()
    {
        ExLaser laser = new ExLaser();
        var seconds = new List<float>();
        laser.Warmingup += (float WarmingTime, ref bool Cancel) =>
        {
            seconds.Add(WarmingTime);
            // Cancel turns true on the second call, so the warm-up that counts 120, 110, 100 and
            // on stops after two readings, which is why only 120 and 110 are expected.
            Cancel = seconds.Count == 2;
        };

        bool checkState = true;
        laser.ExlaserStatus(ref checkState);

        Assert.Equal(new float[] { 120, 110 }, seconds);
    }

    [Fact]
    public void RemovingOneHandlerKeepsTheOthers()
    {
        var device = new ExLaserClass();
        var provider = new __ExLaser_EventProvider(device);
        var messages = new List<string>();
        __ExLaser_LaserMessengerEventHandler first = m => messages.Add("first " + m);
        provider.LaserMessenger += first;
        provider.LaserMessenger += m => messages.Add("second " + m);

        // Only first is removed; the second handler stays subscribed, so the Laser Stopped message
        // from LaserStop reaches just that one.
        provider.LaserMessenger -= first;
        device.LaserStop();

        Assert.Equal(new[] { "second Laser Stopped" }, messages);
    }

    [Fact]
    public void DisposeEndsTheSubscriptionsAndALaterAddStartsAfresh()
    {
        var device = new ExLaserClass();
        var provider = new __ExLaser_EventProvider(device);
        var messages = new List<string>();
        provider.LaserMessenger += m => messages.Add("before " + m);

        // After Dispose the first handler receives nothing; the add on 181 subscribes again, so
        // only the second LaserStop is recorded.
        provider.Dispose();
        device.LaserStop();
        provider.LaserMessenger += m => messages.Add("after " + m);
        device.LaserStop();

        Assert.Equal(new[] { "after Laser Stopped" }, messages);
    }
}
