/*
 * Checks that the plug-in loader loads a copy of this test assembly from a folder, forwards clicks
 * to it by name and terminates it, and that a .dll file that is not an assembly is reported
 * through OnLoadError. The plug-in logs its calls into a list that the test stores in the
 * AppDomain's data under "PlugInCalls" before loading.
 */
using System;
using System.Collections.Generic;
using System.IO;
using DiscrimSDK;
using Xunit;

namespace DiscrimSDK.Tests
{
    // The plug-in that the loader finds when this test assembly is copied into a PlugIns folder.
    // The copy is loaded as a separate assembly, so it reports through the AppDomain's data.
    public class RecordingPlugIn : DiscrimPlugIn
    {
        public RecordingPlugIn()
        {
            // This is reported as the shortcut in OnPlugInLoaded, which gives the expected
            // "DiscrimSDK.Tests F12".
            ShortcutKey = System.Windows.Forms.Shortcut.F12;
            Initialize += app => Record("Initialize");
            OnClick += name => Record("OnClick " + name);
            Terminate += () => Record("Terminate");
        }

        private static void Record(string what)
        {
            // The test must store a List<string> under this key first; without it log is null and
            // Add throws.
            var log = (List<string>)AppDomain.CurrentDomain.GetData("PlugInCalls");
            log.Add(what);
        }
    }

    public class PlugInLoaderTests
    {
        [Fact]
        public void LoadsPlugInFromFolderAndForwardsItsCalls()
        {
            var calls = new List<string>();
            AppDomain.CurrentDomain.SetData("PlugInCalls", calls);
            string folder = Path.Combine(Path.GetTempPath(), "plugins" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            // The expected name below is the assembly name, not the file name Recorder.dll.
            File.Copy(typeof(RecordingPlugIn).Assembly.Location, Path.Combine(folder, "Recorder.dll"));
            // The test expects this non-dll file to cause neither a load nor an error.
            File.WriteAllText(Path.Combine(folder, "readme.txt"), "not a plug-in");

            var loader = new PlugInLoader(null);
            var loaded = new List<string>();
            var errors = new List<Exception>();
            loader.OnPlugInLoaded += (name, image, shortcut) => loaded.Add(name + " " + shortcut);
            loader.OnLoadError += ex => errors.Add(ex);
            loader.LoadPlugIns(folder);

            Assert.Equal(new[] { "DiscrimSDK.Tests F12" }, loaded);
            Assert.Empty(errors);
            Assert.True(PlugInLoader.Loaded);
            // No plug-in has this name, and the click after TerminateAllPlugIns is expected to
            // record nothing either.
            loader.PerformClick("Other");
            loader.PerformClick("DiscrimSDK.Tests");
            loader.TerminateAllPlugIns();
            loader.PerformClick("DiscrimSDK.Tests");
            Assert.Equal(new[] { "Initialize", "OnClick DiscrimSDK.Tests", "Terminate" }, calls);
        }

        [Fact]
        public void BadDllIsReportedThroughOnLoadError()
        {
            string folder = Path.Combine(Path.GetTempPath(), "plugins" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            File.WriteAllText(Path.Combine(folder, "Broken.dll"), "this is no assembly");

            var loader = new PlugInLoader(null);
            var errors = new List<Exception>();
            int loaded = 0;
            loader.OnLoadError += ex => errors.Add(ex);
            loader.OnPlugInLoaded += (name, image, shortcut) => loaded++;
            loader.LoadPlugIns(folder);

            Assert.Single(errors);
            Assert.IsType<BadImageFormatException>(errors[0]);
            Assert.Equal(0, loaded);
        }
    }
}
