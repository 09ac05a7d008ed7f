using System;
using Xamarin.Forms;

namespace Logging
{
    public static class Program
    {
        public static void Main()
        {
            // The host's part: Forms.Init is not to be had here, so the stand-in takes its place.
            Device.PlatformServices = new Stubs.XamarinFormsPlatform();

            cLog.Add("Player started");
            cLog.AddAction("Play pressed");
            cLog.AddAction(new InvalidOperationException("No file loaded"));
            cLog.AddAction(new System.IO.FileNotFoundException("song.mp3 not found"), "LoadSong");

            var Viewer = new LogViewer();
            var VwLog = (Label)((ScrollView)Viewer.Content).Content;
            Console.Write(VwLog.Text);
        }
    }
}
