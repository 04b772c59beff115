/*
 * A POP3 client over a TCP socket: the constructor fails with a LicenseException unless a license
 * key has been set and has not expired, Connect opens a plain or TLS stream and reads the
 * greeting, and each later method sends one command through the shared writer and reads its reply
 * through the shared reader. Connect must succeed before any other command, because the reader and
 * writer only exist after StreamsInit. Single-line replies come from GetLine and multi-line
 * replies from GetData. Connect and the login methods report failure through LastError, while
 * GetData throws.
 */
using System;
using System.IO;
using System.Net.Sockets;
using System.Net.Security;

namespace ObsaNia.POP3
{
	// POP3 Class
	public class POP3 : TcpClient
	{
		private const string GoodResponse = "+OK";
		private const int MaxPacketLength = 1024;

		private string server;
		private int port;
		private string username;
		private string password;
		private string Response = "";
		private string TimeStamp = "";
		private int mailCount;
		private long totalSize;
		private bool apopSupported = false;
		private bool bSSL = false;
		private string HostName;
		private StreamReader sr;
		private StreamWriter sw;
		private System.Net.Security.SslStream sslConnection;

		public bool IsAPOPSupported
		{
			get { return apopSupported; }
		}
		public int TotalMailCount
		{
			get { return mailCount; }
		}
		public long InboxSize
		{
			get { return totalSize; }
		}
		public bool UseSSL
		{
			set { bSSL = value; }
		}
		public string LastError
		{
			get { return ErrorMessage; }
		}

		// This shouldn't be used by the User
		private string ErrorMessage = "";

		// Public Constructors that should be used to create POP3 Object
		public POP3(string server, int port, string username, string password)
		{
			License.Evaluate();
			this.server = server;
			this.port = port;
			this.username = username;
			this.password = password;
		}

		public POP3(string server, string username, string password)
			: this(server, 110, username, password)
		{
		}

		// Functions
		public bool Connect()
		{
			try {
				if(bSSL) {
					// Only the default plain port is moved to 995 for SSL; any other port is kept
					// as given.
					if(port == 110)
						port = 995;
					connect(this.server, port, true);
				}
				else {
					connect(this.server, port, false);
				}
				return true;
			}
			catch(Exception e) {
				// connect has already added a hint to this message about whether the server may
				// need SSL.
				ErrorMessage = e.Message;
				return false;
			}
		}

		public bool Login()
		{
			internalSend("USER " + username);
			string st = GetLine();
			internalSend("PASS " + password);
			st = GetLine();
			// The USER reply is read but never checked, and any PASS reply not starting with "-ERR
			// " counts as success.
			if(st.StartsWith("-ERR ")) {
				ErrorMessage = st.Replace("-ERR ", "");
				return false;
			}
			return true;
		}

		public bool SecureLogin()
		{
			// The digest covers the greeting timestamp, angle brackets included, followed by the
			// password; the timestamp is empty if the greeting had none.
			internalSend("APOP " + username + " " + Utils.HashAPOPLogin(TimeStamp + password));
			string s = GetLine();
			if(s.StartsWith("-ERR ")) {
				ErrorMessage = s.Replace("-ERR ", "");
				return false;
			}
			if(s.StartsWith(GoodResponse))
				return true;
			return false;
		}

		public void QueryServer()
		{
			internalSend("STAT");
			Response = GetLine();
			try {
				// A reply such as "+OK 2 3200" splits into "2" for the count and "3200" for the
				// size.
				mailCount = int.Parse(Response.Split(' ')[1]);
				totalSize = Int64.Parse(Response.Split(' ')[2].Replace("\r", "").Replace("\n", ""));
			}
			catch {
				// If the count was already parsed, the size failure is ignored and totalSize keeps
				// its previous value.
				if(mailCount > 0)
					return;
				Response = Response.Substring(Response.IndexOf(" ") + 1);
				Response = Response.Substring(0, Response.IndexOf(" ")).Trim();
				mailCount = int.Parse(Response);
			}
		}

		public void DeleteMessage(int messageNumber)
		{
			internalSend("DELE " + messageNumber.ToString());
			GetLine();
		}

		public EmailMessage GetMessage(int messageNumber, bool onlyHeaders)
		{
			long size = 0;
			int beginLen;

			if(onlyHeaders) {
				try {
					internalSend("LIST " + messageNumber.ToString());
					Response = GetLine();
					// A reply such as "+OK 3 1500" gives 1500; any failure is swallowed and size
					// stays 0, which EmailMessage replaces with the buffer length.
					size = Int64.Parse(Response.Split(' ')[2].Replace("\r", "").Replace("\n", ""));
				}
				catch {
				}
				internalSend("TOP " + messageNumber.ToString() + " 0");
				Response = GetData();
			}
			else {
				internalSend("RETR " + messageNumber.ToString());
				Response = GetData();
				try {
					beginLen = -1;
					// A first line such as "+OK 120 octets" gives 120; a " bytes will follow" form
					// is tried first, but only within the first 100 characters.
					beginLen = Response.IndexOf(" bytes will follow");
					if(beginLen > 0 && beginLen < 100) {
						size = Int64.Parse(Response.Substring(0, beginLen).Split(' ')[1]);
					}
					else {
						size = Int64.Parse(Response.Substring(0, Response.IndexOf(" octets\r\n")).Split(' ')[1]);
					}
				}
				catch {
				}
			}
			// Dropping "+OK" leaves the rest of the status line and the terminating "." line in
			// the text passed on.
			return new EmailMessage(Response.Substring(3), onlyHeaders, size);
		}

		public bool Reset()
		{
			internalSend("RSET");
			string s = GetLine();
			if(s.StartsWith(GoodResponse))
				return true;
			return false;
		}
		public void Close()
		{
			internalSend("QUIT");
			GetLine();
		}

		private static bool isEndWith(System.Text.StringBuilder _b, string _s)
		{
			// Compares characters from the end backwards and returns false at once if the builder
			// is shorter than the string.
			int boff = _b.Length;
			int soff = _s.Length;
			if(boff < soff)
				return false;
			for(int i = 0; i < soff; i++) {
				if(_s[soff - i - 1] != _b[boff - i - 1])
					return false;
			}
			return true;
		}

		#region internal methods
		private void connect(string server, int port, bool secure)
		{
			try {
				HostName = server;
				base.Connect(server, port);
				if(secure)
					SetSSL(server);
				StreamsInit();
			}
			catch(Exception _e) {
				// The original exception is replaced by a plain Exception whose message gains a
				// hint that depends on the port.
				if(port == 995)
					throw new Exception(_e.Message + ". Server doesn't support SSL connection.");
				else if(port != 995)
					throw new Exception(_e.Message + " Server may require SSL connection.");
			}
		}

		private void SetSSL(string hostname)
		{
			// Once set, the private GetStream returns this stream, so StreamsInit builds the
			// reader and writer over TLS.
			sslConnection = new SslStream(base.GetStream(), false);
			sslConnection.AuthenticateAsClient(hostname);
		}

		private void StreamsInit()
		{
			sr = new StreamReader(GetStream());
			sw = new StreamWriter(GetStream());
			// The greeting is read here, and any "<...>" part, from the last '<' to the last '>',
			// becomes the APOP timestamp.
			string s = GetLine();
			// TimeStamp taken for APOP login
			if(s.IndexOf("<") > -1 && s.IndexOf(">") > -1)
				TimeStamp = s.Substring(s.LastIndexOf("<"), s.LastIndexOf(">") - s.LastIndexOf("<") + 1);
			// Check whether Server Supports APOP
			if(TimeStamp.Length > 0)
				apopSupported = true;
			else
				apopSupported = false;
		}


		private Stream GetStream()
		{
			if(sslConnection != null) {
				return sslConnection;
			}
			else {
				return base.GetStream();
			}
		}

		private string GetLine()
		{
			return sr.ReadLine();
		}
		private void internalSend(string command)
		{
			sw.WriteLine(command);
			// Flushing sends each command at once, before the reply is awaited.
			sw.Flush();
		}

		private string GetData()
		{
			System.Text.StringBuilder data;
			string s;

			data = new System.Text.StringBuilder();
			int totalBuf = 0;
			do {
				// ReadLine strips line breaks, so CRLF is appended back; the loop ends after the
				// lone "." line, which is kept. A null line means the server closed the stream.
				s = sr.ReadLine();
				if(s == null)
					throw new Exception("Response from server is negative");
				// "-ERR" is only checked on the first line of the reply.
				if(data.Length == 0 && s.StartsWith("-ERR"))
					throw new Exception(s.Replace("-ERR ", ""));
				data.Append(s);
				data.Append("\r\n");
				totalBuf += s.Length; // Just Added Length of Each Packet to Total Bytes
				if(totalBuf >= MaxPacketLength)
					totalBuf = 0;
			} while(s != ".");

			return data.ToString();
		}
		#endregion
	}
}
