// Stand-in for the WinSCP .NET assembly (WinSCPnet, namespace WinSCP), which drives the Windows
// program winscp.exe. Only the SFTP protocol and the members the lab communication calls: the
// session, its transfers and listings are handed to SSH.NET.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using Renci.SshNet;
using Renci.SshNet.Sftp;

namespace WinSCP
{
    /// <summary>
    /// Imitates the WinSCP session API for SFTP only: Open builds and connects one SSH.NET
    /// SftpClient, which must succeed before any listing, attribute read or single-file transfer is
    /// made through it, and Dispose releases it.
    /// </summary>
    public enum Protocol { Sftp }

    public enum TransferMode { Binary }

    public enum TransferResumeSupportState { Default, Off }

    public sealed class TransferResumeSupport
    {
        public TransferResumeSupportState State { get; set; }
    }

    public sealed class TransferOptions
    {
        public TransferMode TransferMode { get; set; }
        public bool PreserveTimestamp { get; set; } = true;
        public TransferResumeSupport ResumeSupport { get; } = new TransferResumeSupport();
    }

    public sealed class SessionOptions
    {
        public Protocol Protocol { get; set; }
        public string HostName { get; set; }
        public int PortNumber { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
        /// <summary>"type bits fingerprint": SHA-256 in base64 or MD5 as hex pairs, as ssh-keygen -l shows them.</summary>
        public string SshHostKeyFingerprint { get; set; }
    }

    public sealed class RemoteFileInfo
    {
        public string Name { get; internal set; }
        public bool IsDirectory { get; internal set; }
        public DateTime LastWriteTime { get; internal set; }
        public long Length { get; internal set; }
    }

    public sealed class RemoteFileInfoCollection : ReadOnlyCollection<RemoteFileInfo>
    {
        internal RemoteFileInfoCollection(IList<RemoteFileInfo> files) : base(files) { }
    }

    public sealed class RemoteDirectoryInfo
    {
        public RemoteFileInfoCollection Files { get; internal set; }
    }

    public sealed class TransferOperationResult
    {
        public bool IsSuccess { get { return Failures.Count == 0; } }
        internal List<Exception> Failures { get; } = new List<Exception>();
    }

    public class SessionRemoteException : Exception
    {
        internal SessionRemoteException(string message, Exception inner = null) : base(message, inner) { }
    }

    public sealed class Session : IDisposable
    {
        private SftpClient _client;

        public void Open(SessionOptions sessionOptions)
        {
            if (_client != null) throw new InvalidOperationException("Session is already opened");
            if (string.IsNullOrEmpty(sessionOptions.SshHostKeyFingerprint))
                throw new ArgumentException("SessionOptions.SshHostKeyFingerprint must be set");
            int port = sessionOptions.PortNumber > 0 ? sessionOptions.PortNumber : 22;
            var client = new SftpClient(sessionOptions.HostName, port, sessionOptions.UserName, sessionOptions.Password ?? "");
            // Only the last space-separated word of the setting is compared, so a
            // semicolon-separated list of fingerprints, which WinSCP accepts, is matched here as
            // one string.
            string expected = sessionOptions.SshHostKeyFingerprint.Trim().Split(' ').Last();
            client.HostKeyReceived += (sender, e) =>
            {
                string md5 = string.Join(":", e.FingerPrint.Select(b => b.ToString("x2")));
                e.CanTrust = expected.TrimEnd('=') == e.FingerPrintSHA256.TrimEnd('=')
                    || string.Equals(expected, md5, StringComparison.OrdinalIgnoreCase);
            };
            try
            {
                client.Connect();
            }
            catch (Exception ex)
            {
                client.Dispose();
                throw new SessionRemoteException("Connection failed. " + ex.Message, ex);
            }
            _client = client;
        }

        public RemoteDirectoryInfo ListDirectory(string path)
        {
            try
            {
                var files = Client.ListDirectory(path).Where(f => f.Name != ".").Select(ToInfo).ToList();
                return new RemoteDirectoryInfo { Files = new RemoteFileInfoCollection(files) };
            }
            catch (Exception ex) when (!(ex is SessionRemoteException))
            {
                throw new SessionRemoteException("Error listing directory '" + path + "'. " + ex.Message, ex);
            }
        }

        public RemoteFileInfo GetFileInfo(string path)
        {
            try
            {
                return ToInfo(Client.Get(path));
            }
            catch (Exception ex) when (!(ex is SessionRemoteException))
            {
                throw new SessionRemoteException("Can't get attributes of file '" + path + "'. " + ex.Message, ex);
            }
        }

        /// <summary>A local path ending in a separator, or naming a folder, takes the remote file's name.</summary>
        public TransferOperationResult GetFiles(string remotePath, string localPath, bool remove = false, TransferOptions options = null)
        {
            // Downloads a single named file, not WinSCP's wildcard masks or whole directories, and
            // of the options only PreserveTimestamp is read; TransferMode and ResumeSupport are
            // ignored, unlike WinSCP, which applies them.
            var result = new TransferOperationResult();
            try
            {
                var remote = Client.Get(remotePath);
                if (localPath.EndsWith("\\") || localPath.EndsWith("/") || Directory.Exists(localPath))
                    localPath = Path.Combine(localPath, remote.Name);
                using (var local = File.Create(localPath))
                    Client.DownloadFile(remotePath, local);
                if (options == null || options.PreserveTimestamp)
                    File.SetLastWriteTime(localPath, remote.LastWriteTime);
                if (remove) Client.DeleteFile(remotePath);
            }
            catch (Exception ex)
            {
                result.Failures.Add(ex);
            }
            return result;
        }

        /// <summary>A remote path ending in "/" takes the local file's name.</summary>
        public TransferOperationResult PutFiles(string localPath, string remotePath, bool remove = false, TransferOptions options = null)
        {
            // As in GetFiles, one file is uploaded and only PreserveTimestamp is honoured from the
            // options.
            var result = new TransferOperationResult();
            try
            {
                if (remotePath.EndsWith("/")) remotePath += Path.GetFileName(localPath);
                using (var local = File.OpenRead(localPath))
                    Client.UploadFile(local, remotePath, true);
                if (options == null || options.PreserveTimestamp)
                    Client.SetLastWriteTime(remotePath, File.GetLastWriteTime(localPath));
                if (remove) File.Delete(localPath);
            }
            catch (Exception ex)
            {
                result.Failures.Add(ex);
            }
            return result;
        }

        public void Dispose()
        {
            if (_client == null) return;
            if (_client.IsConnected) _client.Disconnect();
            _client.Dispose();
            _client = null;
        }

        private SftpClient Client
        {
            get
            {
                if (_client == null) throw new InvalidOperationException("Session is not opened");
                return _client;
            }
        }

        private static RemoteFileInfo ToInfo(ISftpFile file)
        {
            return new RemoteFileInfo { Name = file.Name, IsDirectory = file.IsDirectory, LastWriteTime = file.LastWriteTime, Length = file.Length };
        }
    }
}
