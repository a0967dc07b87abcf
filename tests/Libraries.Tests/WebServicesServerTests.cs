/*
 * Drives clsWebServices against real local servers from a fixture shared by the test class, which
 * stores the encoded settings URL under a registry key named by the random Api. The tests check
 * that constructing clsWebServices fetches the settings answer and writes the four FTP values.
 * They also check that SFTP upload, listing and download work, that HTTP GET returns the body, and
 * that with nothing listening each call gives its failure result and reports an error. The
 * collection attribute keeps these tests from running in parallel with any other class in the same
 * named collection.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Microsoft.Win32;
using WebServices;
using Xunit;

// Test servers on this machine, started for these tests and stopped at the end: openssh-server's sshd (its own config,
// a test account made here, SFTP) on port 22 of a loopback address of its own, and an HttpListener on a free loopback
// port that answers every GET with the settings answer. Keys and values are made here; nothing hidden is decoded.
public sealed class WebServicesServers : IDisposable
{
    /// <summary>
    /// Random names keep each run's registry key, account and folder apart.
    /// </summary>
    public readonly string Api = "ChpTest" + Guid.NewGuid().ToString("N"), User = "chp" + Guid.NewGuid().ToString("N").Substring(0, 8);
    public readonly string Password = Guid.NewGuid().ToString("N"), Address = LoopbackAddress(), Dir, Folder, Url, Answer;
    /// <summary>
    /// Registry value names in the same order as Served and the lines of the settings answer.
    /// </summary>
    public static readonly string[] Names = { "cryptedFTPHost", "cryptedFTPLog", "cryptedFTPPas", "cryptedFTPLocation" };
    public readonly string[] Served;
    readonly Process sshd;
    readonly HttpListener http = new HttpListener();

    public WebServicesServers()
    {
        // Called before any encoding below.
        clsCryptoGraphy.GetEncodedKey();
        Dir = Path.Combine(Path.GetTempPath(), Api);
        Folder = Dir + "/home/";
        Directory.CreateDirectory(Dir);
        // sshd does not start without /run/sshd.
        Directory.CreateDirectory("/run/sshd");
        // The account's home is Folder, the served FTP location, so uploads land there.
        Run("useradd", "-m -s /bin/sh -d " + Folder + " " + User);
        Run("chpasswd", "", User + ":" + Password + "\n");
        // An empty passphrase lets sshd read the host key without a prompt.
        Run("ssh-keygen", "-q -t ed25519 -N \"\" -f " + Dir + "/hostkey");
        // Only the test account may log in, by password, and SFTP runs in the sshd process through
        // internal-sftp.
        File.WriteAllText(Dir + "/sshd_config", "ListenAddress " + Address + "\nPort 22\nHostKey " + Dir + "/hostkey\nPidFile " + Dir
            + "/sshd.pid\nUsePAM no\nPasswordAuthentication yes\nAllowUsers " + User + "\nSubsystem sftp internal-sftp\nLogLevel QUIET\n");
        sshd = Process.Start(new ProcessStartInfo("/usr/sbin/sshd", "-D -e -f " + Dir + "/sshd_config") { UseShellExecute = false });
        // Waits up to 50 x 100 ms = 5 s for port 22 to accept connections, then goes on either
        // way.
        for (int i = 0; i < 50 && !Listens(Address, 22); i++)
            Thread.Sleep(100);

        Url = "http://127.0.0.1:" + FreePort() + "/";
        // Only the host is encoded with hexkey1/hexkey2; the other three use hexkey3/hexkey4, like
        // the settings URL.
        Served = new[] { Crypt(Address, 1), Crypt(User), Crypt(Password), Crypt(Folder) };
        // The whole answer of name=value lines ending in CRLF is encoded again with
        // hexkey3/hexkey4, so each value is encoded twice.
        Answer = clsCryptoGraphy.StringEncode("ftphost=" + Served[0] + "\r\nftplog=" + Served[1] + "\r\nftppass=" + Served[2]
            + "\r\nftplocation=" + Served[3] + "\r\n", clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);
        http.Prefixes.Add(Url);
        http.Start();
        // A background thread, so it never keeps the test process alive. GetContext throws once
        // Dispose closes the listener, which ends the loop.
        new Thread(() =>
        {
            try
            {
                while (true)
                {
                    HttpListenerContext c = http.GetContext();
                    byte[] body = Encoding.UTF8.GetBytes(Answer);
                    c.Response.OutputStream.Write(body, 0, body.Length);
                    c.Response.Close();
                }
            }
            catch (Exception) { } // the listener was stopped
        }) { IsBackground = true }.Start();
        // Stored last, once both servers are up, under the Api key that the tests pass to
        // clsWebServices.
        Set(Api, "urlSettings", Crypt(Url));
    }

    /// <summary>
    /// keys 1 selects hexkey1/hexkey2; any other value selects hexkey3/hexkey4.
    /// </summary>
    public static string Crypt(string value, int keys = 3) => keys == 1
        ? clsCryptoGraphy.StringEncode(value, clsCryptoGraphy.hexkey1, clsCryptoGraphy.hexkey2)
        : clsCryptoGraphy.StringEncode(value, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);

    /// <summary>
    /// Registry.SetValue creates the key when it is missing.
    /// </summary>
    public static void Set(string api, string name, string value) => Registry.SetValue(@"HKEY_CURRENT_USER\Software\" + api, name, value);

    /// <summary>
    /// Null when the key or the value is absent.
    /// </summary>
    public static string Get(string api, string name) => (string)Registry.GetValue(@"HKEY_CURRENT_USER\Software\" + api, name, null);

    public static string LoopbackAddress()
    {
        Random rnd = new Random();
        return "127." + rnd.Next(1, 255) + "." + rnd.Next(1, 255) + "." + rnd.Next(2, 255);
    }

    public static int FreePort()
    {
        // Port 0 lets the system pick a free port, which is read back and released.
        TcpListener l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        int port = ((IPEndPoint)l.LocalEndpoint).Port;
        l.Stop();
        return port;
    }

    static bool Listens(string address, int port)
    {
        // An accepted connection means something listens; a refused one throws SocketException.
        try { using (new TcpClient(address, port)) return true; }
        catch (SocketException) { return false; }
    }

    static void Run(string file, string args, string input = null)
    {
        // Input is written and closed so tools such as chpasswd that read it can finish. Standard
        // error is read fully before WaitForExit so a full pipe cannot stall the process.
        Process p = Process.Start(new ProcessStartInfo(file, args) { UseShellExecute = false, RedirectStandardInput = true, RedirectStandardError = true });
        p.StandardInput.Write(input ?? "");
        p.StandardInput.Close();
        string error = p.StandardError.ReadToEnd();
        p.WaitForExit();
        // A nonzero exit throws with the error text, which fails fixture setup.
        if (p.ExitCode != 0)
            throw new Exception(file + " " + args + " : " + error);
    }

    public void Dispose()
    {
        // Closing the listener ends the serving thread. sshd is stopped before the account and its
        // home are removed.
        http.Close();
        if (sshd != null && !sshd.HasExited)
            sshd.Kill();
        sshd?.WaitForExit();
        Run("userdel", "-r " + User);
        Directory.Delete(Dir, true);
        // false: no exception if the key is already gone.
        Registry.CurrentUser.DeleteSubKeyTree(@"Software\" + Api, false);
    }
}

[Collection("clsCryptoGraphy keys")]
public class WebServicesServerTests : IClassFixture<WebServicesServers>
{
    readonly WebServicesServers servers;

    public WebServicesServerTests(WebServicesServers s)
    {
        servers = s;
    }

    [Fact]
    public void SettingsRequestAppliesTheAnswerOfTheSettingsServer()
    {
        // Older values are written first, so the check shows the constructor replaced them.
        foreach (string name in WebServicesServers.Names)
            WebServicesServers.Set(servers.Api, name, WebServicesServers.Crypt("ancienne valeur"));
        // Only the constructor runs; afterwards the four values must equal Served, each still
        // encoded with its own keys.
        new clsWebServices(clsWebServices.eKindOfService.SFTP, servers.Api);
        Assert.Equal(servers.Served, Array.ConvertAll(WebServicesServers.Names, n => WebServicesServers.Get(servers.Api, n)));
    }

    [Fact]
    public void SftpUploadListsAndDownloadsBack()
    {
        clsWebServices web = new clsWebServices(clsWebServices.eKindOfService.SFTP, servers.Api);
        string name = "essai-" + Guid.NewGuid().ToString("N") + ".zip";
        string local = Path.Combine(servers.Dir, name), back = Path.Combine(servers.Dir, "retour.zip");
        byte[] data = Guid.NewGuid().ToByteArray();
        File.WriteAllBytes(local, data);
        // FTPUpload and FTPDownload return false on success and true on failure, as the last test
        // confirms.
        Assert.False(web.FTPUpload(local));
        // The upload is read straight from the account's home, the FTP location.
        Assert.Equal(data, File.ReadAllBytes(servers.Folder + name));
        Assert.Contains(name, web.FTPDirectory(""));
        Assert.False(web.FTPDownload(name, back));
        Assert.Equal(data, File.ReadAllBytes(back));
    }

    [Fact]
    public void HttpGetReturnsTheBody()
    {
        clsWebServices web = new clsWebServices(clsWebServices.eKindOfService.HTTP, servers.Api);
        Assert.Equal(servers.Answer, web.WebGetServerAnswer(servers.Url + "page"));
        // The async variant has to return the same body.
        Assert.Equal(servers.Answer, web.WebGetserverAnswerAsync(servers.Url).Result);
    }

    [Fact]
    public void ServersThatAreNotThereGiveTheEmptyAnswerAndTheErrorFlag()
    {
        // A fresh registry key, plus a random loopback host and a released HTTP port where nothing
        // is started, so every call fails.
        string api = "ChpTest" + Guid.NewGuid().ToString("N"), host = WebServicesServers.Crypt(WebServicesServers.LoopbackAddress(), 1);
        string url = "http://127.0.0.1:" + WebServicesServers.FreePort() + "/";
        try
        {
            WebServicesServers.Set(api, "urlSettings", WebServicesServers.Crypt(url));
            WebServicesServers.Set(api, "cryptedFTPHost", host);
            foreach (string name in new[] { "cryptedFTPLog", "cryptedFTPPas", "cryptedFTPLocation" })
                WebServicesServers.Set(api, name, WebServicesServers.Crypt("/tmp/"));
            clsWebServices web = new clsWebServices(clsWebServices.eKindOfService.SFTP, api);
            List<string> errors = new List<string>();
            web.Message = (type, text) => { if (type == "Error") errors.Add(text); };
            // The settings server is unreachable, so the stored host stays as written.
            Assert.Equal(host, WebServicesServers.Get(api, "cryptedFTPHost"));
            Assert.Equal("", web.WebGetServerAnswer(url));
            Assert.Equal("", web.WebGetserverAnswerAsync(url).Result);
            Assert.True(web.FTPUpload(typeof(WebServicesServerTests).Assembly.Location));
            Assert.True(web.FTPDownload("absent.zip", Path.Combine(Path.GetTempPath(), api + ".zip")));
            Assert.Empty(web.FTPDirectory(""));
            // Five errors for the five calls above. The constructor's failed settings request
            // happens before Message is set.
            Assert.Equal(5, errors.Count);
        }
        finally
        {
            // Removes the key even when an assertion fails.
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\" + api, false);
        }
    }
}
