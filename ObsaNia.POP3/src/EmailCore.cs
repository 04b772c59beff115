/*
 * Base class for a parsed MIME message or part. The constructor cuts the header off at the first
 * blank line, then reads the content type, the transfer encoding and, for text/html or text/plain,
 * the charset through Utils. ParseEmail splits a body on a boundary and adds an Attachment for
 * each piece. Because Attachment derives from this class, each multipart piece parses its own
 * nested parts the same way.
 */
namespace ObsaNia.POP3 {
	using System;
	using System.Collections;

	public abstract class EmailCore {
		public ArrayList Attachments { get { return Attachments_;} }
		private ArrayList Attachments_ = new ArrayList();
		private string ContentType_;
		private string ContentTransferEncoding_;
		private string Charset_;

		public string ContentType { get { return ContentType_;} }
		public string ContentTransferEncoding { get { return ContentTransferEncoding_;} }
		public string Charset { get { return Charset_;} }

		public bool IsAnyAttachments { get { return IsAnyAttachments_;} }
		internal bool IsAnyAttachments_;

		internal string Header_;
		private int Start_;
		private int End_;

		/// <summary>
		/// GetHeader must run first, since every lookup below reads Header_. With no
		/// transfer-encoding header, a body holding "begin 666" and ending in the uuencode end line
		/// plus the POP3 "." line is tagged "Uuencode", so Attachment sends it to Uue.
		/// </summary>
		internal EmailCore(string buffer) {
			GetHeader(buffer);
			ContentType_ = Utils.GetRegExValue("Content-Type: ", Header_);
			ContentTransferEncoding_ = Utils.GetValueOfHeader("Content-Transfer-Encoding: ", Header_);
			if (ContentTransferEncoding_ == "" && buffer.IndexOf("begin 666") > 0 && buffer.EndsWith("`\r\nend\r\n\r\n.\r\n")) {
				ContentTransferEncoding_ = "Uuencode";
			}
			if (ContentType_.ToLower().IndexOf("text/html") != -1 || ContentType_.ToLower().IndexOf("text/plain") != -1) {
				Charset_ = Utils.GetIdenticalValueOfHeader("charset", Header_);
			}
		}

		/// <summary>
		/// A "--" delimiter adds the whole buffer as one part and returns. An empty delimiter adds
		/// it and then also enters the loop. Construction errors are swallowed so that one bad part
		/// does not stop the rest.
		/// </summary>
		internal bool ParseEmail(string sBuffer, string sBoundary) {
			Start_ = 0;
			switch (sBoundary) {
				case "--":
					try {
						Attachments_.Add(new Attachment(sBuffer));
					}catch {}
					return true;
				case "":
					try {
						Attachments_.Add(new Attachment(sBuffer));
					}catch {}
					break;
			}
			// Each piece runs from just after one delimiter to two characters before the next one,
			// dropping its CRLF, or to the buffer end. Pieces of 7 characters or fewer are
			// skipped.
			while ((Start_ = sBuffer.IndexOf(sBoundary, Start_)) != -1) {
				End_ = sBuffer.IndexOf(sBoundary, Start_ + 1);
				if (End_ == -1) {End_ = sBuffer.Length;}
				Start_ = Start_ + sBoundary.Length;
				try {
					int lengthOfStr = sBuffer.Substring(Start_, End_ - Start_ - 2).Length;
					if (lengthOfStr > 7) {
						Attachments_.Add(new Attachment(sBuffer.Substring(Start_, End_ - Start_ - 2)));
					}
				}catch (Exception) {break;}
			}
			return true;
		}

		/// <summary>
		/// Header_ always ends with a blank line, so lookups that stop at the next CRLF also find
		/// the last header line.
		/// </summary>
		private void GetHeader(string sBuffer) {
			End_ = sBuffer.IndexOf("\r\n\r\n");
			if (End_ == -1) {
				Header_ = sBuffer + "\r\n\r\n";
				return;
			}
			Header_ = sBuffer.Substring(0, End_) + "\r\n\r\n";
		}
	}
}
