/*
 * Starts the web service host as a child process on a free loopback port, polls its version
 * endpoint until it answers, then signs in once and keeps the parsed sign-in reply in User. Send
 * builds every request and, for signed calls, copies the oauth header values from User, so sign-in
 * must finish in the constructor before any signed call. Scalar opens its own MySQL connection per
 * call so tests can read and reset rows directly. Dispose releases the client and kills the host
 * if it is still running.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using MySqlConnector;
using Newtonsoft.Json.Linq;

namespace RecAndPortWs.Tests
{
    /// <summary>
    /// Starts RecAndPortWsHost.exe from its bin folder on a free port of 127.0.0.1 and signs the
    /// seeded portal user in, keeping the token headers for the signed operations.
    /// </summary>
    public sealed class HostFixture : IDisposable
    {
        public const string Email = "jane.smith@example.org";
        public const string Password = "Portal#2024";
        public const string ConnectionString = "Server=127.0.0.1;Port=3306;Database=SELVOZA;User Id=selvoza;Password=selvoza";

        private readonly Process Host;
        public readonly HttpClient Client = new HttpClient();
        public JObject User;

        public HostFixture()
        {
            // Binding to port 0 lets the operating system choose a free port; the listener is
            // stopped at once so the host can bind that port.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();

            // BaseDirectory ends with a separator, so it is trimmed first; otherwise GetFileName
            // would return an empty string and GetDirectoryName would not move up a level.
            var bin = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar);
            var root = bin;
            // Walks up parent folders until one holds the service folder; at the file-system root
            // GetDirectoryName returns null and Path.Combine throws, so the loop cannot run
            // forever.
            while (!Directory.Exists(Path.Combine(root, "017_RecAndPortWs")))
                root = Path.GetDirectoryName(root);
            // The last folder name of the test's bin path, such as a configuration name, is reused
            // to find the host's matching bin folder.
            var exe = Path.Combine(root, "017_RecAndPortWs", "host", "bin", Path.GetFileName(bin), "RecAndPortWsHost.exe");
            // Under Mono the host is run through mono, with the quoted exe path before the port;
            // otherwise the exe is started directly with the port as its only argument.
            var onMono = Type.GetType("Mono.Runtime") != null;
            Host = Process.Start(new ProcessStartInfo(onMono ? "mono" : exe, (onMono ? "\"" + exe + "\" " : "") + port)
            {
                UseShellExecute = false,
                WorkingDirectory = Path.GetDirectoryName(exe),
                RedirectStandardOutput = true
            });
            // Output is redirected and drained asynchronously into an empty handler so a full pipe
            // cannot block the host.
            Host.OutputDataReceived += (s, e) => { };
            Host.BeginOutputReadLine();

            Client.BaseAddress = new Uri("http://127.0.0.1:" + port + "/");
            // Polls every half second. Connection failures surface as AggregateException from
            // Result and are swallowed while i < 60, so about 30 seconds. On the 61st failure the
            // filter is false and the exception fails the fixture.
            for (var i = 0; ; i++)
            {
                try
                {
                    if (Client.GetAsync("version").Result.IsSuccessStatusCode) break;
                }
                catch (AggregateException) when (i < 60) { }
                Thread.Sleep(500);
            }
            // Sign-in is sent unsigned because no token exists yet.
            User = JObject.Parse(Post("verifyuser/", new JObject { ["EMAIL"] = Email, ["PASSWORD"] = Password }, false).Body);
        }

        /// <summary>
        /// Blocks on Result and returns the status with the body text instead of throwing, so tests
        /// can assert on 400 and 401 answers. A non-null token replaces only oauth_token and leaves
        /// the other four headers from the sign-in.
        /// </summary>
        public (HttpStatusCode Status, string Body) Send(HttpMethod method, string path, JObject body = null, bool signed = true, string token = null)
        {
            var request = new HttpRequestMessage(method, path);
            if (body != null)
                request.Content = new StringContent(body.ToString(), Encoding.UTF8, "application/json");
            if (signed)
            {
                request.Headers.Add("oauth_email", (string)User["Email"]);
                request.Headers.Add("oauth_consumerkey", (string)User["ConsumerKey"]);
                request.Headers.Add("oauth_timestamp", (string)User["TimeStamp"]);
                request.Headers.Add("oauth_nonce", (string)User["Nonce"]);
                request.Headers.Add("oauth_token", token ?? (string)User["Token"]);
            }
            var response = Client.SendAsync(request).Result;
            return (response.StatusCode, response.Content.ReadAsStringAsync().Result);
        }

        public (HttpStatusCode Status, string Body) Post(string path, JObject body, bool signed = true) => Send(HttpMethod.Post, path, body, signed);

        /// <summary>
        /// Every GET is sent unsigned.
        /// </summary>
        public (HttpStatusCode Status, string Body) Get(string path) => Send(HttpMethod.Get, path, null, false);

        public static object Scalar(string sql, params object[] args)
        {
            using (var cn = new MySqlConnection(ConnectionString))
            using (var cmd = new MySqlCommand(sql, cn))
            {
                cn.Open();
                for (var i = 0; i < args.Length; i++)
                    cmd.Parameters.AddWithValue("@p" + i, args[i]);
                return cmd.ExecuteScalar();
            }
        }

        public void Dispose()
        {
            Client.Dispose();
            if (!Host.HasExited) Host.Kill();
            Host.Dispose();
        }
    }
}
