using System;
using System.IO;
using System.Text;
using System.Reflection;
using System.Security.Cryptography;

namespace ObsaNia.POP3
{
	/// <summary>
	/// The License class is used to manage the license key.
	/// </summary>
	/// <example>
	/// The below example uses the License class to specify
	/// the license key.
	/// <code>
	/// using ObsaNia.POP3;
	/// public class SampleClass
	/// {
	///   public static void Main() {
	///     License.LicenseKey = "YourLicenseKey";
	///   }
	/// }
	/// </code>
	/// <code lang="VB">
	/// Imports ObsaNia.POP3
	/// Public Class Sample
	///   Public Shared Sub Main()
	///     License.LicenseKey = "YourLicenseKey"
	///   End Sub
	/// End Class
	/// </code>
	/// </example>
	public class License
	{
		public class LicenseException : ApplicationException
		{
			internal LicenseException(string message) : base(message)
			{
			}
		}

		private static readonly string MessageNull = "The license key does not specified.";
		private static readonly string MessageExpired = "The license has expired or specified operation is not allowed in trial version.";
		private static readonly string MessageInvalid = "The invalid license key is specified.";
		private static readonly int LicenseKeyHeaderSize = 48;
		private static readonly string PublicKeyName = "ObsaNia.POP3.public.key";

		/// <summary>
		/// The constructor.
		/// </summary>
		private License()
		{
		}

		private static string subject = null;
		private static int[] features = null;
		private static DateTime expireDate = DateTime.MinValue;
		private static bool initialized = false;

		/// <summary>
		/// This parses and loads the content of the license buffer.
		/// </summary>
		/// <param name="buffer">the license content buffer</param>
		private static void ParseBuffer(byte[] buffer)
		{
			MemoryStream ms = new MemoryStream(buffer);
			BinaryReader br = new BinaryReader(ms, System.Text.Encoding.UTF8);

			subject = br.ReadString();

			features = new int[br.ReadInt32()];
			for(int i = 0; i < features.Length; i++) {
				features[i] = br.ReadInt32();
			}

			expireDate = new DateTime(br.ReadInt64());

			br.Close();
		}

		/// <summary>
		/// This verifies the license key and parses its contents.
		/// </summary>
		/// <param name="licenseKey">the license key</param>
		private static void Decrypt(string licenseKey)
		{
			if(licenseKey == null)
				throw new ArgumentNullException();

			if(initialized == true)
				return;

			Assembly asm = Assembly.GetExecutingAssembly();
			Stream s = asm.GetManifestResourceStream(PublicKeyName);
			BinaryReader reader = new BinaryReader(s);
			RSAParameters parameters = new RSAParameters();
			int i = reader.ReadInt32();

			parameters.Exponent = reader.ReadBytes(i);

			i = reader.ReadInt32();
			parameters.Modulus = reader.ReadBytes(i);
			reader.Close();

			byte[] content, signature;
			try {
				byte[] allData = Convert.FromBase64String(licenseKey);
				content = new byte[allData.Length - LicenseKeyHeaderSize];
				signature = new byte[LicenseKeyHeaderSize];
				Array.Copy(allData, content, content.Length);
				Array.Copy(allData, content.Length, signature, 0, signature.Length);
			}
			catch {
				throw new LicenseException(MessageInvalid);
			}

			RSACryptoServiceProvider rsa = null;

			try {
				CspParameters p = new CspParameters();
				p.Flags = CspProviderFlags.UseMachineKeyStore;
				rsa = new RSACryptoServiceProvider(384, p);
				rsa.ImportParameters(parameters);
				if(!rsa.VerifyData(content, new SHA1Managed(), signature)) {
					throw new LicenseException(MessageInvalid);
				}
			}
			finally {
				if(rsa != null)
					rsa.Clear();
			}

			ParseBuffer(content);

			initialized = true;
		}

		/// <summary>
		/// It evaluates the license content to check the license validation.
		/// </summary>
		internal static void Evaluate()
		{
			if(initialized == false)
				throw new LicenseException(MessageNull);

			if(DateTime.Now > ExpireDate)
				throw new LicenseException(MessageExpired);
		}

		/// <summary>
		/// It sets the license key for the POP3 client.
		/// </summary>
		/// <remarks>
		/// Once you set the property, you can use the POP3 component until the license
		/// expires. If you want to change license key, you should set this property
		/// again in each machine.
		/// </remarks>
		public static string LicenseKey {
			set { Decrypt(value); }
		}

		/// <summary>
		/// It gets the name of purchased customer.
		/// </summary>
		public static string Subject {
			get { return subject; }
		}

		/// <summary>
		/// It returns the all feature values of the license.
		/// </summary>
		public static int[] Features {
			get {
				if(features == null)
					return null;
				return (int[])features.Clone();
			}
		}

		/// <summary>
		/// It gets the expiration date of the license.
		/// </summary>
		public static DateTime ExpireDate {
			get { return expireDate; }
		}

		/// <summary>
		/// It gets whether license is trial or not.
		/// </summary>
		public static bool IsTrial {
			get {
				if(initialized == false)
					return true;
				if(features[0] == 0)
					return true;
				return false;
			}
		}
	}
}
