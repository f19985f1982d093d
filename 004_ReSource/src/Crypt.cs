using System;
using System.Security.Cryptography;
using System.IO;

namespace ReSource
{
	public class Crypt
	{
		protected byte[] _Key;
		public byte[] Key
		{
			protected get
			{
				return _Key;
			}

			set
			{
				_Key = value;
			}
		}

		protected byte[] _IV;
		public byte[] IV
		{
			protected get
			{
				return _IV;
			}

			set
			{
				_IV = value;
			}
		}

		protected PaddingMode _Padding = PaddingMode.Zeros;
		public PaddingMode Padding
		{
			get
			{
				return _Padding;
			}

			set
			{
				_Padding = value;
			}
		}

		protected int _BlockSize = 256;
		public int BlockSize
		{
			get
			{
				return _BlockSize;
			}

			set
			{
				_BlockSize = value;
			}
		}

		public Crypt()
		{
			Key = ToByteArray("KEY_PLACEHOLDER_0123456789ABCDEF");
			IV = ToByteArray("IV_PLACEHOLDER_0123456789ABCDEFG");
		}

		public Crypt(string NewKey, string NewIV)
		{
			Key = ToByteArray(NewKey);
			IV = ToByteArray(NewIV);

		}

		protected RijndaelManaged _CryptEngine;
		public string Encrypt(string ToEncrypt)
		{
			string Ret = "";
			if (Key.Length > 0 && IV.Length > 0 && ToEncrypt.Length > 0)
			{
				Ret = Hex(EncryptStringToBytes_AES(ToEncrypt));
			}
			return Ret;
		}

		public string Decrypt(string ToDecrypt)
		{
			string Ret = "";
			if (Key.Length > 0 && IV.Length > 0 && ToDecrypt.Length > 0)
			{
				Ret = DecryptStringFromBytes_AES(Hex(ToDecrypt)).Trim('\0');
			}
			return Ret;
		}

		protected byte[] EncryptStringToBytes_AES(string PlainText)
		{
			byte[] Ret = null;
			MemoryStream msEncrypt = null;
			CryptoStream csEncrypt = null;
			StreamWriter swEncrypt = null;
			try
			{
				// Create an RijndaelManaged object
				// with the specified key and IV.
				_CryptEngine = new RijndaelManaged();
				_CryptEngine.Padding = _Padding;
				_CryptEngine.BlockSize = _BlockSize;
				_CryptEngine.Key = Key;
				_CryptEngine.IV = IV;

				// Create an encryptor to perform the stream transform.
				ICryptoTransform encryptor = _CryptEngine.CreateEncryptor(_CryptEngine.Key, _CryptEngine.IV);

				// Create the streams used for encryption.
				msEncrypt = new MemoryStream();
				csEncrypt = new CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write);
				swEncrypt = new StreamWriter(csEncrypt);
				//Write all data to the stream.
				swEncrypt.Write(PlainText);
			}
			finally
			{
				// Clean things up.

				// Close the streams.
				if (swEncrypt != null)
					swEncrypt.Close();
				if (csEncrypt != null)
					csEncrypt.Close();
				if (msEncrypt != null)
					msEncrypt.Close();

				// Clear the RijndaelManaged object.
				if (_CryptEngine != null)
				{
					_CryptEngine.Clear();
					_CryptEngine = null;
				}
			}


			// Return the encrypted bytes from the memory stream.
			Ret = msEncrypt.ToArray();
			return Ret;

		}

		protected string DecryptStringFromBytes_AES(byte[] CipherText)
		{
			string Ret = "";
			MemoryStream msDecrypt = null;
			CryptoStream csDecrypt = null;
			StreamReader srDecrypt = null;

			try
			{
				// Create an RijndaelManaged object
				// with the specified key and IV.
				_CryptEngine = new RijndaelManaged();
				_CryptEngine.Padding = _Padding;
				_CryptEngine.BlockSize = _BlockSize;
				_CryptEngine.Key = Key;
				_CryptEngine.IV = IV;

				// Create a decrytor to perform the stream transform.
				ICryptoTransform decryptor = _CryptEngine.CreateDecryptor(_CryptEngine.Key, _CryptEngine.IV);

				// Create the streams used for decryption.
				msDecrypt = new MemoryStream(CipherText);
				csDecrypt = new CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read);
				srDecrypt = new StreamReader(csDecrypt);

				// Read the decrypted bytes from the decrypting stream
				// and place them in a string.
				Ret = srDecrypt.ReadToEnd();
			}
			finally
			{
				// Clean things up.

				// Close the streams.
				if (srDecrypt != null)
					srDecrypt.Close();
				if (csDecrypt != null)
					csDecrypt.Close();
				if (msDecrypt != null)
					msDecrypt.Close();

				// Clear the RijndaelManaged object.
				if (_CryptEngine != null)
				{
					_CryptEngine.Clear();
					_CryptEngine = null;
				}
			}
			return Ret;
		}

		protected static byte[] ToByteArray(string ToConvert)
		{
			int Len = ToConvert.Length;
			char[] AsChar = ToConvert.ToCharArray(0, Len);
			byte[] Ret = new byte[Len];
			for (int I = 0; I < Len; I++)
			{
				Ret[I] = System.Convert.ToByte(AsChar[I]);
			}
			return Ret;
		}

		protected static string Hex(byte[] Bytes)
		{
			string Ret = "";
			string NewHex = "";
			foreach (byte Num in Bytes)
			{
				NewHex = System.Convert.ToString(Num, 16);
				if (NewHex.Length == 1)
					NewHex = "0" + NewHex;
				Ret += NewHex;
			}
			return Ret;
		}

		protected static byte[] Hex(string Hexstring)
		{
			int Len = Hexstring.Length;
			byte[] Ret = new byte[Len/2];
			for (int I = 0; I < Len; I += 2)
			{
				Ret[I / 2] = System.Convert.ToByte(Hexstring.Substring(I, 2), 16);
			}
			return Ret;
		}

	}
}
