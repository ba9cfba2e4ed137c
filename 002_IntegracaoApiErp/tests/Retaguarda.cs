/*
 * Runs one back-office server process per test class. It picks a free loopback port and starts the
 * built DLL with dotnet, passing the URL, a fresh client key and the master token. It then polls
 * the server until it answers, and kills it on Dispose.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Text;
using System.Threading;

// Starts the back-office stand-in (stubs/Retaguarda, built beforehand) on a free loopback port, and stops it.
public class Retaguarda : IDisposable
{
    public readonly string ClientKey = Guid.NewGuid().ToString();
    public const string MasterToken = "master-dos-testes";
    public readonly string Url;
    readonly Process _process;

    public Retaguarda()
    {
        // Port 0 makes the OS choose a free port. The listener is stopped right after reading the
        // port so that the server can bind it.
        var l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        Url = "http://127.0.0.1:" + ((IPEndPoint)l.LocalEndpoint).Port;
        l.Stop();
        var dir = Path.GetDirectoryName(typeof(Retaguarda).Assembly.Location);
        while (!Directory.Exists(Path.Combine(dir, "stubs", "Retaguarda"))) dir = Path.GetDirectoryName(dir.TrimEnd('/'));
        // The RETAGUARDA_DLL environment variable, when set, replaces the default build path.
        var dll = Environment.GetEnvironmentVariable("RETAGUARDA_DLL") ?? Path.Combine(dir, "stubs/Retaguarda/bin/Debug/net10.0/Retaguarda.dll");
        _process = Process.Start(new ProcessStartInfo("dotnet", $"\"{dll}\" --urls {Url} --ErpClientKeys={ClientKey} --NfceMasterToken={MasterToken}")
        { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true });
        // Output and error lines are collected, under a lock because the handlers run on other
        // threads, so that a startup failure can report them.
        var saida = new StringBuilder();
        _process.OutputDataReceived += (s, e) => { lock (saida) saida.AppendLine(e.Data); };
        _process.ErrorDataReceived += (s, e) => { lock (saida) saida.AppendLine(e.Data); };
        _process.BeginOutputReadLine();
        _process.BeginErrorReadLine();
        // Retries every 200 ms, at most 101 attempts over about 20 s. Any HTTP reply counts as
        // ready, even an error status. Once retries run out or the process has exited, the last
        // catch waits up to 2 s and throws with the collected output.
        using (var http = new HttpClient())
            for (int i = 0; ; i++)
                try { http.GetAsync(Url + "/").Wait(); return; }
                catch when (i < 100 && !_process.HasExited) { Thread.Sleep(200); }
                catch (Exception ex) { _process.WaitForExit(2000); lock (saida) throw new Exception("Retaguarda não respondeu em " + Url + ":\n" + saida, ex); }
    }

    public void Dispose()
    {
        if (!_process.HasExited) _process.Kill();
        _process.Dispose();
    }
}
