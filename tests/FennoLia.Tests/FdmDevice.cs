using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace FennoLia.Tests
{
    /// <summary>
    /// A pty pair from socat with the FDM stand-in on one end; the tests open the other end.
    /// </summary>
    public sealed class FdmDevice : IDisposable
    {
        public const int Pin = 4321;
        public readonly string Folder = Path.Combine(Path.GetTempPath(), "fdmtest-" + Guid.NewGuid().ToString("N"));
        public string Port { get { return Path.Combine(Folder, "pos"); } }
        private readonly Process _socat;
        private readonly Process _device;

        public FdmDevice()
        {
            Directory.CreateDirectory(Folder);
            string device = Path.Combine(Folder, "fdm");
            _socat = Start("socat", string.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", Port, device));
            for (int i = 0; i < 100 && !(File.Exists(Port) && File.Exists(device)); i++)
                Thread.Sleep(50);
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FdmStandIn.exe");
            _device = Start("mono", string.Format("\"{0}\" {1} {2} \"{3}\"", exe, device, Pin, Folder));
            Thread.Sleep(1500);
        }

        private static Process Start(string file, string args)
        {
            var info = new ProcessStartInfo(file, args) { UseShellExecute = false, RedirectStandardOutput = true };
            var p = Process.Start(info);
            p.OutputDataReceived += (s, e) => { };
            p.BeginOutputReadLine();
            return p;
        }

        public CalnoTro OpenFdm()
        {
            var fdm = new CalnoTro();
            Assert.Equal(FdmResultCode.RC_SUCCESS, fdm.Open(Port));
            return fdm;
        }

        public void Dispose()
        {
            foreach (var p in new[] { _device, _socat })
            {
                try { p.Kill(); p.WaitForExit(2000); } catch (Exception) { }
            }
        }
    }

    [CollectionDefinition("fdm")]
    public class FdmCollection : ICollectionFixture<FdmDevice> { }
}
