using System;

namespace ObsaNia.POP3
{
	// Little Changes the object used is not Mail or MailMessage but EmailMessage
	public class EmailMessage : EmailCore
	{
		public long Size
		{
			get { return size; }
		}

		public string ReplyTo
		{
			get { return replyTo; }
		}
		public string From
		{
			get { return from; }
		}
		public string To
		{
			get { return to; }
		}
		public string Subject
		{
			get { return subject; }
		}
		public string Date
		{
			get { return date; }
		}
		public string Body
		{
			get { return body; }
		}
		public string AllHeaders
		{
			get { return allHeaders; }
		}

		private string replyTo;
		private string from;
		private string to;
		private string subject;
		private string date;
		private string body;
		private long size;
		private string allHeaders;

		// This is Called when doing POP3.GetMessage()
		internal EmailMessage(string buffer, bool onlyHeader, long size) : base(buffer)
		{
			License.Evaluate();
			allHeaders = Header_;
			this.from = Utils.GetValueOfHeaderEx("From: ", Header_);
			this.to = Utils.GetValueOfHeaderEx("To: ", Header_);
			this.replyTo = Utils.GetValueOfHeader("Reply-To: ", Header_);
			this.subject = Utils.GetValueOfHeader("Subject: ", Header_);
			this.date = Utils.GetValueOfHeader("Date: ", Header_);
			this.size = size;
			if(ContentType.ToLower().IndexOf("multipart") == -1 && // If Not Multipart
			   ContentType.ToLower().IndexOf("application") == -1) // Body Data is not App
			{

				// Text Message/ HTML Message

				// This is required Because if content transfer encoding is quoted-printable or uuencode
				// then you should not check for <CR> \n<LF> to get the Body of the Message.
				switch(ContentTransferEncoding.ToLower()) {
				case "uuencode":
					IsAnyAttachments_ = true;
					this.ParseEmail(buffer, "");
					body = Utils.GetTextMessage(buffer, "Uuencode", Charset);
					break;
				case "quoted-printable":
					IsAnyAttachments_ = true;
					this.ParseEmail(buffer, "");
					body = Utils.GetTextMessage(buffer, "quoted-printable", Charset);
					break;
				default:
					IsAnyAttachments_ = false;
					if(onlyHeader == false) {
						body = Utils.GetTextMessage(buffer, ContentTransferEncoding, Charset);
					}
					break;

				}
			}
			else {
				IsAnyAttachments_ = true;
				if(onlyHeader == false) {
					// Boundary Is required if Body Contains Attachment
					this.ParseEmail(buffer, "--" + Utils.GetIdenticalValueOfHeader("boundary", Header_));
					body = Utils.GetTextMessage(buffer, ContentTransferEncoding, Charset);
				}
			}
			// Valid for Only Retr() not TOP 
			if(this.size == 0)
				this.size = buffer.Length;
		}

		public string GetCustomHeader(string CustomHeaderName)
		{
			return Utils.GetValueOfHeader(CustomHeaderName + ": ", Header_);
		}

		public static EmailMessage Parse(string emailText)
		{
			return Parse(emailText, false);
		}

		public static EmailMessage Parse(string emailText, bool onlyHeaders)
		{
			if(!emailText.EndsWith("\r\n.\r\n"))
				emailText += "\r\n.\r\n";
			try {
				return new EmailMessage(emailText, onlyHeaders, 0);
			}
			catch(License.LicenseException) {
				throw;
			}
			catch(Exception ex) {
				throw ex;
			}
		}

		public override string ToString()
		{
			string s;
			s = Header_ + body;
			if(s.EndsWith("\r\n.\r\n"))
				s = s.Remove(s.Length - 5, 5);
			if(s.StartsWith("+OK"))
				s = s.Remove(0, 6);
			return s;
		}

	}
}
