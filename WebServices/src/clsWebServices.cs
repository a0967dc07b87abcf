/*
 * Transfers files over SFTP and fetches text over HTTP, sending its log lines to the Message
 * delegate. For SFTP or ALL, the constructor resolves credentials in order: resource defaults,
 * then registry overrides, then lines from a settings server whose response is decoded with
 * clsCryptoGraphy. It writes the result back to the registry. Credentials stay encoded in fields
 * and are decoded only when each SFTP client is built, so clsCryptoGraphy's keys must be set
 * before construction and before each transfer. Host keys are pinned per host in the registry on
 * first connection.
 */
using Renci.SshNet;
using Renci.SshNet.Sftp;
using Renci.SshNet.Common;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Security.Cryptography;
using System.Threading.Tasks;
using Microsoft.Win32;

namespace WebServices
{
    public class clsWebServices
    {
        /// <summary>
        /// These hold encoded base-32 strings, not plain text.
        /// </summary>
        string ftpUserName;
        string ftpPassword;
        string ftpUrl;
        string sFtpLocation;
        string ftpHost;
        string dbLoggin;
        string dbPassword;
        string dbBearer;

        public enum eKindOfService { HTTP, SFTP, REST, ALL };
        public delegate void LogEvent(string type, string newMessage);
        public LogEvent Message;
        clsLog Log;
        private string ROOTREGISTER = "";
        private eKindOfService serviceType = eKindOfService.SFTP;

        /// <summary>
        /// Receives every clsLog entry; with no Message subscriber the entry is dropped.
        /// </summary>
        private void OneMessage(string type, string newMessage)
        {
            Message?.Invoke(type, newMessage);
        }

        private void CheckHostKey(object sender, HostKeyEventArgs e)
        {
            // BitConverter.ToString formats the fingerprint as dash-separated hex pairs, e.g.
            // "AB-01-…".
            string received = BitConverter.ToString(e.FingerPrint);
            // The value name uses the encoded host string stored in ftpHost. Registry.GetValue
            // returns null when the key is missing, which IsNullOrEmpty also covers.
            string known = (string)Registry.GetValue(ROOTREGISTER, "sftpHostKey_" + ftpHost, "");
            if (String.IsNullOrEmpty(known))
            {
                Registry.SetValue(ROOTREGISTER, "sftpHostKey_" + ftpHost, received);
                known = received;
            }
            // The first fingerprint seen is stored and trusted. Later ones must match it, or
            // CanTrust is false and SSH.NET refuses the connection, which the callers' catch
            // blocks log.
            e.CanTrust = known == received;
        }

        /// <summary>
        /// Init Log + GetCredencials for File Transfert
        /// </summary>
        /// <param name="k"></param>
        public clsWebServices(eKindOfService k, string apiName)
        {
            // All persisted values live under this per-user key.
            ROOTREGISTER = @"HKEY_CURRENT_USER\Software\" + apiName;
            Log = new clsLog();
            serviceType = k;
            // With NewMessage set, clsLog forwards each entry here instead of queuing it, so Pop
            // returns "".
            Log.NewMessage += OneMessage;
            switch (serviceType)  // Recuperation des bonnes valeurs, si HTTP ou REST rien à ajouter
            {
                case eKindOfService.HTTP:
                    break;
                case eKindOfService.SFTP:
                    // Does a network call and registry writes during construction; hexkey3 and
                    // hexkey4 must already be set.
                    FTPGetCredentials();
                    ftpUrl = Properties.Resources.cryptedFTPBase;
                    break;
                case eKindOfService.REST:
                    break;
                case eKindOfService.ALL:
                    FTPGetCredentials();
                    ftpUrl = Properties.Resources.cryptedFTPBase;
                    break;
            }
        }

        /// <summary>
        /// Read the credentials from the resources, the registry and the settings server,
        /// then store them in the registry.
        /// </summary>
        private void FTPGetCredentials()
        {
            // Each value starts from the resource default, is replaced by a non-empty registry
            // value, and then by a matching line from the settings server.
            string cryptedFTPLog = "";
            string cryptedFTPPas = "";
            string cryptedFTPPath = "";
            string cryptedFTPHost = "";


            cryptedFTPLog = Properties.Resources.cryptedFTPLog;
            cryptedFTPPas = Properties.Resources.cryptedFTPPass;
            cryptedFTPPath = Properties.Resources.cryptedSFTPLocation;
            cryptedFTPHost = Properties.Resources.cryptedFTPHost;
            string log = (string)Registry.GetValue(ROOTREGISTER, "cryptedFTPLog", cryptedFTPLog);
            string pas = (string)Registry.GetValue(ROOTREGISTER, "cryptedFTPPas", cryptedFTPPas);
            string path = (string)Registry.GetValue(ROOTREGISTER, "cryptedFTPLocation", cryptedFTPPath);
            string host = (string)Registry.GetValue(ROOTREGISTER, "cryptedFTPHost", cryptedFTPHost);
            if (!String.IsNullOrEmpty(log))
                cryptedFTPLog = log;
            if (!String.IsNullOrEmpty(pas))
                cryptedFTPPas = pas;
            if (!String.IsNullOrEmpty(path))
                cryptedFTPPath = path;
            if (!String.IsNullOrEmpty(host))
                cryptedFTPHost = host;

            string cryptedUrlSettings = Properties.Resources.urlSettings;
            string url = (string)Registry.GetValue(ROOTREGISTER, "urlSettings", cryptedUrlSettings);
            if (!String.IsNullOrEmpty(url))
                cryptedUrlSettings = url;
            // A failed decode yields "", and the request below then fails and returns "".
            string urlServer = clsCryptoGraphy.StringDecode(cryptedUrlSettings, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);
            // Blocks until the answer arrives; running the async call on the thread pool keeps its
            // continuation off the caller's synchronization context.
            string param = Task.Run(() => WebGetserverAnswerAsync(urlServer)).Result;
            // An empty answer means the request failed, and the current values are kept.
            if (param.Length > 0)
            {
                // Expects one name=value per line; CR characters are stripped. Substring offsets
                // equal the prefix lengths: 8, 7, 8 and 12.
                param = clsCryptoGraphy.StringDecode(param, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);
                string[] tab = param.Split('\n');
                foreach (string strDecode in tab)
                {
                    if (strDecode.StartsWith("ftppass="))
                        cryptedFTPPas = strDecode.Substring(8).Replace("\r", "");
                    if (strDecode.StartsWith("ftplog="))
                        cryptedFTPLog = strDecode.Substring(7).Replace("\r", "");
                    if (strDecode.StartsWith("ftphost="))
                        cryptedFTPHost = strDecode.Substring(8).Replace("\r", "");
                    if (strDecode.StartsWith("ftplocation="))
                        cryptedFTPPath = strDecode.Substring(12).Replace("\r", "");
                }
            }
            // Persisting the resolved values means a later run starts from them even if the server
            // is unreachable.
            Registry.SetValue(ROOTREGISTER, "cryptedFTPLog", cryptedFTPLog);
            Registry.SetValue(ROOTREGISTER, "cryptedFTPPas", cryptedFTPPas);
            Registry.SetValue(ROOTREGISTER, "cryptedFTPLocation", cryptedFTPPath);
            Registry.SetValue(ROOTREGISTER, "cryptedFTPHost", cryptedFTPHost);
            ftpUserName = cryptedFTPLog;
            ftpPassword = cryptedFTPPas;
            sFtpLocation = cryptedFTPPath;
            ftpHost = cryptedFTPHost;
        }

        /// <summary>
        /// Download a file from the FTP server
        /// </summary>
        /// <param name="zipFileName"></param>
        /// <param name="destFile"></param>
        /// <returns></returns>
        public bool FTPDownload(string zipFileName, string destFile)
        {
            // Returns true when the download failed and false on success.
            bool error = true;
            FileInfo fileInfo = new FileInfo(destFile);
            try
            {
                // Créez le client SFTP
                using (var client = new SftpClient(
                    clsCryptoGraphy.StringDecode(ftpHost, clsCryptoGraphy.hexkey1, clsCryptoGraphy.hexkey2),
                    clsCryptoGraphy.StringDecode(ftpUserName, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4),
                    clsCryptoGraphy.StringDecode(ftpPassword, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4)))
                {
                    try
                    {
                        // Must be attached before Connect so the host-key check runs during the
                        // handshake.
                        client.HostKeyReceived += CheckHostKey;
                        client.Connect();
                        // FileMode.Create truncates an existing file; the file is created before
                        // the transfer, so a failed download can leave it empty or partial.
                        using (var fileStream = new FileStream(fileInfo.FullName, FileMode.Create))
                        {
                            // The decoded location is prefixed directly to zipFileName, so it must
                            // end with a path separator.
                            client.DownloadFile(
                                clsCryptoGraphy.StringDecode(sFtpLocation, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4) + @zipFileName,
                                fileStream);
                        }
                        Log.Info("Fichier téléchargé avec succès.");
                        error = false;
                    }
                    catch (Exception ex)
                    {
                        Log.Error("Erreur SFTP: " + ex.Message);
                    }
                    finally
                    {
                        // Disconnects on both success and failure before the client is disposed.
                        if (client.IsConnected)
                            client.Disconnect();
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error("Exception dans SFtpUpLoad: " + ex.Message);
                error = true;
            }
            return error;
        }

        /// <summary>
        /// Upload a file to the FTP server
        /// </summary>
        /// <param name="zipFileName"></param>
        public bool FTPUpload(string zipFileName)
        {
            // Returns true when the upload failed and false on success.
            bool error = true;
            FileInfo fileInfo = new FileInfo(zipFileName);
            try
            {
                // Créez le client SFTP
                using (var client = new SftpClient(
                    clsCryptoGraphy.StringDecode(ftpHost, clsCryptoGraphy.hexkey1, clsCryptoGraphy.hexkey2),
                    clsCryptoGraphy.StringDecode(ftpUserName, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4),
                    clsCryptoGraphy.StringDecode(ftpPassword, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4)))
                {
                    try
                    {
                        client.HostKeyReceived += CheckHostKey;
                        client.Connect();

                        // Transfert du fichier
                        using (var fileStream = new FileStream(fileInfo.FullName, FileMode.Open))
                        {
                            // Only the file name is kept; the local directory part is dropped, and
                            // the file lands under the decoded remote location.
                            client.UploadFile(fileStream,
                                clsCryptoGraphy.StringDecode(sFtpLocation, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4) + fileInfo.Name);
                        }

                        Log.Info("Fichier téléchargé avec succès.");
                        error = false;
                    }
                    catch (Exception ex)
                    {
                        Log.Error("Erreur SFTP: " + ex.Message);
                    }
                    finally
                    {
                        if (client.IsConnected)
                            client.Disconnect();
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error("Exception dans SFtpUpLoad: " + ex.Message);
                error = true;
            }
            return error;
        }

        /// <summary>
        /// Set by FTPDirectoryAsync; read it only after awaiting that task.
        /// </summary>
        public List<string> FtpList;
        public async Task FTPDirectoryAsync(string ftpAddress)
        {
            // Runs the blocking listing on the thread pool and stores its result in FtpList.
            await Task.Run(() => FtpList = FTPDirectory(ftpAddress));
        }

        /// <summary>
        /// Return a list of file From the server
        /// </summary>
        /// <param name="ftpAddress"></param>
        /// <returns></returns>
        public List<string> FTPDirectory(string ftpAddress)
        {
            // Stays empty when connecting or listing fails; errors are only logged.
            List<string> filenames = new List<string>();
            try
            {
                // Créez le client SFTP
                using (var client = new SftpClient(
                    clsCryptoGraphy.StringDecode(ftpHost, clsCryptoGraphy.hexkey1, clsCryptoGraphy.hexkey2),
                    clsCryptoGraphy.StringDecode(ftpUserName, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4),
                    clsCryptoGraphy.StringDecode(ftpPassword, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4)))
                {
                    try
                    {
                        client.HostKeyReceived += CheckHostKey;
                        client.Connect();

                        foreach (var file in client.ListDirectory(@clsCryptoGraphy.StringDecode(sFtpLocation, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4)))
                        {
                            // Excludes the current and parent directory entries.
                            if (file.Name != "." && file.Name != "..")
                            {
                                filenames.Add(file.Name);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        Log.Error("Erreur SFTP: " + ex.Message);
                    }
                    finally
                    {
                        if (client.IsConnected)
                            client.Disconnect();
                    }
                }
            }
            catch (Exception ex)
            {
                Log.Error("Exception dans SFtpDirectory: " + ex.Message);
            }
            return filenames;
        }

        /// <summary>
        /// Return the containt of an HTTp web call
        /// </summary>
        /// <param name="searchRequest"></param>
        /// <returns></returns>
        public string WebGetServerAnswer(string searchRequest)
        {
            HttpWebResponse webResponse = null;
            Stream stream = null;
            StreamReader datastream = null;
            try
            {

                WebRequest req = WebRequest.Create(searchRequest);
                req.Credentials = CredentialCache.DefaultCredentials;
                // Timeout in milliseconds, here 3 seconds.
                req.Timeout = 3000;
                // GetResponse throws WebException on timeouts and error status codes, so those end
                // in the catch and return "".
                webResponse = (HttpWebResponse)req.GetResponse();
                stream = webResponse.GetResponseStream();
                datastream = new StreamReader(stream);
                String strResult = datastream.ReadToEnd();
                datastream.Close();
                stream.Close();
                webResponse.Close();
                return strResult;
            }
            catch (System.Exception ex)
            {
                Log.Error("Exception dans WebGetAnswer: " + ex.Message);
                if (datastream != null)
                    datastream.Close();
                if (webResponse != null)
                    webResponse.Close();
                if (stream != null)
                    stream.Close();
            }
            return "";
        }

        /// <summary>
        /// Follows redirects; a non-2xx status makes EnsureSuccessStatusCode throw, which is
        /// logged, and "" is returned. FTPGetCredentials relies on this "" to keep its current
        /// values.
        /// </summary>
        public async Task<string> WebGetserverAnswerAsync(string url)
        {
            string content = "";
            HttpClientHandler handler = new HttpClientHandler()
            {
                AllowAutoRedirect = true, // Active la redirection
            };
            using (HttpClient httpClient = new HttpClient(handler))
            {
                try
                {
                    HttpResponseMessage reponse = await httpClient.GetAsync(url);

                    // Vérifie le statut de la réponse
                    reponse.EnsureSuccessStatusCode(); // Lève une exception si le statut ne correspond pas à 2xx

                    // Lit le contenu de la réponse en tant que chaîne
                    content = await reponse.Content.ReadAsStringAsync();
                }
                catch (HttpRequestException ex)
                {
                    Log.Error("HttpRequestException dans WebGetAnswerAsync:" + ex.Message);
                }
                catch (Exception ex)
                {
                    Log.Error("Exception dans WebGetAnswerAsync: " + ex.Message);
                }
            }
            return content;
        }
    }
}
