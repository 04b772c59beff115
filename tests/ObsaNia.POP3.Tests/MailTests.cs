using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading.Tasks;
using ObsaNia.POP3;
using Xunit;

public class MailTests
{
	// No licence key can be made: the tests set the licensed state the key would give.
	public MailTests()
	{
		Type license = typeof(License);
		license.GetField("expireDate", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, DateTime.MaxValue);
		license.GetField("initialized", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, true);
	}

	static void AddAttribute(List<byte> tnef, byte level, uint id, byte[] data)
	{
		tnef.Add(level);
		tnef.AddRange(BitConverter.GetBytes(id));
		tnef.AddRange(BitConverter.GetBytes(data.Length));
		tnef.AddRange(data);
		int sum = 0;
		foreach (byte b in data) sum += b;
		tnef.AddRange(BitConverter.GetBytes((ushort)(sum & 0xFFFF)));
	}

	static byte[] BuildTnef(string fileName, byte[] content)
	{
		List<byte> tnef = new List<byte>();
		tnef.AddRange(BitConverter.GetBytes(0x223E9F78u));
		tnef.AddRange(BitConverter.GetBytes((ushort)1));
		AddAttribute(tnef, 1, 0x00018004, Encoding.ASCII.GetBytes("Weekly time\0"));
		AddAttribute(tnef, 2, 0x00069002, new byte[14]);
		AddAttribute(tnef, 2, 0x00018010, Encoding.ASCII.GetBytes(fileName + "\0"));
		AddAttribute(tnef, 2, 0x0006800F, content);
		return tnef.ToArray();
	}

	[Fact]
	public void TnefParserSavesTheAttachmentOfAStream()
	{
		string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) + Path.DirectorySeparatorChar;
		Directory.CreateDirectory(folder);
		byte[] content = Encoding.ASCII.GetBytes("<T>\tE1\t2008-01-02\r\n");
		TNEFParser parser = new TNEFParser();

		Assert.True(parser.OpenTNEFStream(BuildTnef("hours.te", content)));
		parser.Parse();
		parser.SaveAttachments(folder);

		Assert.Equal(1, parser.Attachments().Count);
		Assert.Equal(content, File.ReadAllBytes(folder + "hours.te"));
	}

	[Fact]
	public void TnefParserRefusesAStreamWithoutItsSignature()
	{
		Assert.False(new TNEFParser().OpenTNEFStream(Encoding.ASCII.GetBytes("not a tnef stream")));
	}

	[Fact]
	public void MimeMessageWithAFileAttachmentSavesItsBytes()
	{
		byte[] content = Encoding.ASCII.GetBytes("<T>\tE1\t8.5\r\n");
		string mail = "From: office@example.com\r\nTo: field@example.com\r\nSubject: Time entries\r\n" +
			"MIME-Version: 1.0\r\nContent-Type: multipart/mixed; boundary=\"XYZ\"\r\n\r\n" +
			"--XYZ\r\nContent-Type: text/plain; charset=us-ascii\r\n\r\nEntries attached\r\n" +
			"--XYZ\r\nContent-Type: application/octet-stream; name=\"hours.te\"\r\nContent-Transfer-Encoding: base64\r\n" +
			"Content-Disposition: attachment; filename=\"hours.te\"\r\n\r\n" + Convert.ToBase64String(content) + "\r\n" +
			"--XYZ\r\nContent-Type: text/plain; name=\"costs.el\"\r\nContent-Transfer-Encoding: quoted-printable\r\n\r\n" +
			"<E>=09E1=0912.50\r\n<E>=09E2=09=3D4\r\n--XYZ--\r\n";
		string file = Path.GetTempFileName();
		string costs = Path.GetTempFileName();

		EmailMessage message = EmailMessage.Parse(mail);
		foreach (Attachment a in message.Attachments)
			if (a.FileName != "") a.Save(a.FileName == "hours.te" ? file : costs);

		Assert.True(message.IsAnyAttachments);
		Assert.Equal("Time entries", message.Subject);
		Assert.Equal(content, File.ReadAllBytes(file));
		Assert.Equal("<E>\tE1\t12.50\r\n<E>\tE2\t=4", File.ReadAllText(costs));
	}

	[Fact]
	public void RetrievingAMessageTheServerRefusesThrowsItsError()
	{
		TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
		listener.Start();
		Task.Run(() => {
			using (TcpClient client = listener.AcceptTcpClient()) {
				StreamReader reader = new StreamReader(client.GetStream());
				StreamWriter writer = new StreamWriter(client.GetStream()) { AutoFlush = true };
				writer.Write("+OK ready\r\n");
				for (string line = reader.ReadLine(); line != null && line != "QUIT"; line = reader.ReadLine())
					writer.Write(line.StartsWith("RETR") ? "-ERR no such message\r\n" : "+OK\r\n");
			}
		});
		POP3 pop = new POP3("127.0.0.1", ((IPEndPoint)listener.LocalEndpoint).Port, "field", "secret");
		try {
			Assert.True(pop.Connect());
			Assert.True(pop.Login());
			Task<EmailMessage> retrieve = Task.Run(() => pop.GetMessage(7, false));

			Assert.Equal(0, Task.WaitAny(new Task[] { retrieve }, 10000));
			Assert.Equal("no such message", retrieve.Exception.InnerException.Message);
		}
		finally {
			((TcpClient)pop).Close();
			listener.Stop();
		}
	}
}
