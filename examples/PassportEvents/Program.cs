using System;
using System.Windows.Forms;
using AxPASSPORTLib;

/// <summary>
/// Puts an AxPassport on a form, prints the events that reach it and the error of a method called
/// while no control is attached. The control's side is played through AxPassportEventMulticaster.
/// </summary>
static class Program
{
    static void Main()
    {
        var form = new Form { Text = "Passport" };
        var passport = new AxPassport();
        form.Controls.Add(passport);

        passport.OnStatusMessage += (s, e) => Console.WriteLine("status message: " + e.message);
        passport.OnAvatarNew += (s, e) => Console.WriteLine("avatar new: " + e.handle);
        passport.OnAvatarUpdate += (s, e) => Console.WriteLine("avatar update: " + e.handle);
        passport.OnAvatarDelete += (s, e) => Console.WriteLine("avatar delete: " + e.handle);
        passport.OnSceneNew += (s, e) => Console.WriteLine("scene new: " + e.handle);
        passport.OnSceneChange += (s, e) => Console.WriteLine("scene change: " + e.handle);
        passport.OnSceneUpdate += (s, e) => Console.WriteLine("scene update: " + e.handle);
        passport.OnSceneDelete += (s, e) => Console.WriteLine("scene delete: " + e.handle);

        var control = new AxPassportEventMulticaster(passport);
        control.OnStatusMessage("connected");
        control.OnSceneNew(1);
        control.OnSceneChange(1);
        control.OnAvatarNew(7);
        control.OnAvatarUpdate(7);
        control.OnAvatarDelete(7);
        control.OnSceneUpdate(1);
        control.OnSceneDelete(1);

        try
        {
            Console.WriteLine(passport.GetVersion());
        }
        catch (AxHost.InvalidActiveXStateException ex)
        {
            Console.WriteLine("GetVersion: " + ex.Message);
        }
    }
}
