/*
 * Plain holder for a file's name, length, subject and raw bytes, each a read-write property. The
 * finalizer only clears the content reference.
 */
namespace ObsaNia.POP3
{
	class TNEFAttachment
	{
		private string filename = "";
		private long filelength = 0;
		private string subject = "";
		private byte[] filecontent = null;
		
		public string Subject
		{
			get
			{
				return subject;
			}
			set
			{
				subject = value;
			}
		}
		public long FileLength
		{
			get
			{
				return filelength;
			}
			set
			{
				filelength = value;
			}
		}
		public string FileName
		{
			get
			{
				return filename;
			}
			set
			{
				filename = value;
			}
		}

		public byte[] FileContent
		{
			get
			{
				return filecontent;
			}
			set
			{
				filecontent = value;
			}
		}
		
		public TNEFAttachment()
		{
		}

		~TNEFAttachment()
		{
			filecontent = null;
		}
		
	}

}
