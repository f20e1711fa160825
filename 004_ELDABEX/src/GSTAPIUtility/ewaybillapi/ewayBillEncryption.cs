/*
 * Wraps AES encryption in ECB mode with PKCS7 padding over base64 text, plain base64 conversions,
 * and RSA encryption with a public key read from a PEM file in the temp folder. Each method builds
 * its own cipher object, so calls share no state. The AES methods take their key bytes from the
 * caller.
 */
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Encodings;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.OpenSsl;
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace GSTAPIUtility.ewaybillapi
{
  public class ewayBillEncryption
  {
    /// <summary>
    /// Encodes the text as UTF-8, encrypts it in one final block and returns base64; a 5-byte input
    /// pads to 16 bytes, which gives 24 characters.
    /// </summary>
    public static string EncryptBySymmerticKey(string planetext, byte[] keyBytes)
    {
      string base64String;
      try
      {
        byte[] bytes = Encoding.UTF8.GetBytes(planetext);
        AesManaged aesManaged = new AesManaged();
        aesManaged.KeySize = 256;
        aesManaged.BlockSize = 128;
        aesManaged.Key = keyBytes;
        aesManaged.Mode = CipherMode.ECB;
        aesManaged.Padding = PaddingMode.PKCS7;
        ICryptoTransform encryptor = aesManaged.CreateEncryptor();
        byte[] numArray = encryptor.TransformFinalBlock(bytes, 0, bytes.Length);
        aesManaged.Clear();
        base64String = Convert.ToBase64String(numArray);
      }
      catch (Exception ex)
      {
        throw ex;
      }
      return base64String;
    }

    /// <summary>
    /// Reverses EncryptBySymmerticKey by base64-decoding, AES-decrypting and UTF-8-decoding.
    /// Invalid base64 throws FormatException, and a wrong key usually fails the padding check with
    /// CryptographicException.
    /// </summary>
    public static string DecryptBySymmerticKey(string encryptedText, byte[] keyBytes)
    {
      string str;
      try
      {
        byte[] inputBuffer = Convert.FromBase64String(encryptedText);
        AesManaged aesManaged = new AesManaged();
        aesManaged.KeySize = 256;
        aesManaged.BlockSize = 128;
        aesManaged.Key = keyBytes;
        aesManaged.Mode = CipherMode.ECB;
        aesManaged.Padding = PaddingMode.PKCS7;
        ICryptoTransform decryptor = aesManaged.CreateDecryptor();
        byte[] bytes = decryptor.TransformFinalBlock(inputBuffer, 0, inputBuffer.Length);
        aesManaged.Clear();
        byte[] inArray = Convert.FromBase64String(Convert.ToBase64String(bytes));
        str = Encoding.UTF8.GetString(inArray);
      }
      catch (Exception ex)
      {
        throw ex;
      }
      return str;
    }

    /// <summary>
    /// Same decryption as DecryptBySymmerticKey, but it returns the plaintext bytes without
    /// decoding them as text.
    /// </summary>
    public static byte[] DecryptBySymmerticKeyByte(string encryptedText, byte[] keyBytes)
    {
      byte[] numArray;
      try
      {
        byte[] inputBuffer = Convert.FromBase64String(encryptedText);
        AesManaged aesManaged = new AesManaged();
        aesManaged.KeySize = 256;
        aesManaged.BlockSize = 128;
        aesManaged.Key = keyBytes;
        aesManaged.Mode = CipherMode.ECB;
        aesManaged.Padding = PaddingMode.PKCS7;
        ICryptoTransform decryptor = aesManaged.CreateDecryptor();
        byte[] inArray = decryptor.TransformFinalBlock(inputBuffer, 0, inputBuffer.Length);
        aesManaged.Clear();
        numArray = Convert.FromBase64String(Convert.ToBase64String(inArray));
      }
      catch (Exception ex)
      {
        throw ex;
      }
      return numArray;
    }

    /// <summary>
    /// Only base64-decodes the input and reads it as UTF-8; no key or cipher is involved.
    /// </summary>
    public static string DecryptErrors(string encryptedText)
    {
      string str = "";
      try
      {
        byte[] inArray = Convert.FromBase64String(encryptedText);
        str = Encoding.UTF8.GetString(inArray);
      }
      catch (Exception ex)
      {
        throw ex;
      }
      return str;
    }

    /// <summary>
    /// Encodes the text as UTF-8 and then as base64, so "ab" becomes "YWI=". This is the inverse of
    /// DecryptErrors.
    /// </summary>
    public static string Base64String(string encryptedText)
    {
      string str = "";
      try
      {
        str = Convert.ToBase64String(Encoding.UTF8.GetBytes(encryptedText));
      }
      catch (Exception ex)
      {
        throw ex;
      }
      return str;
    }

    public static string RsaEncryptBC(byte[] bytesToEncrypt)
    {
      Pkcs1Encoding pkcS1Encoding = new Pkcs1Encoding(new RsaEngine());
      // GetDirectoryName strips the trailing separator from the temp path, so both PEM paths sit
      // directly in the temp folder. The sample file is read only when the first file is absent,
      // and a missing sample file throws.
      string b64 = Path.Combine(Path.GetDirectoryName(Path.GetTempPath()), "EwbPublicKey.pem");
      string sampleRSAkey = Path.Combine(Path.GetDirectoryName(Path.GetTempPath()), "EwbSamplePublicKey.pem");
      string s = "";
      // Rewrites the header marker from one GSTConstants value to another before PemReader parses
      // the text.
      if (File.Exists(b64))
        s = File.ReadAllText(b64).Replace(GSTConstants.SP_RSAPUBLICKEY_BEGIN, GSTConstants.SP_RSAPUBLICKEY_BEGIN_NEW);
      else
        s = File.ReadAllText(sampleRSAkey).Replace(GSTConstants.SP_RSAPUBLICKEY_BEGIN, GSTConstants.SP_RSAPUBLICKEY_BEGIN_NEW);
      using (StringReader stringReader = new StringReader(s))
      {
        AsymmetricKeyParameter publicKey = (AsymmetricKeyParameter) new PemReader(stringReader).ReadObject();
        pkcS1Encoding.Init(true, publicKey);
      }
      // Encrypts a single PKCS#1 v1.5 block, so the input must fit in the modulus length less 11
      // bytes, for example at most 245 bytes with a 2048-bit key.
      return Convert.ToBase64String(pkcS1Encoding.ProcessBlock(bytesToEncrypt, 0, bytesToEncrypt.Length));
    }

    /// <summary>
    /// Gives the same result as DecryptBySymmerticKeyByte: base64 decode, AES decrypt in one block,
    /// and the raw plaintext bytes returned.
    /// </summary>
    public static byte[] AesDecrypt(string strToDecrypt, byte[] keys)
    {
      byte[] inputBuffer = Convert.FromBase64String(strToDecrypt);
      AesManaged aesManaged = new AesManaged();
      aesManaged.KeySize = 256;
      aesManaged.BlockSize = 128;
      aesManaged.Key = keys;
      aesManaged.Mode = CipherMode.ECB;
      aesManaged.Padding = PaddingMode.PKCS7;
      ICryptoTransform decryptor = aesManaged.CreateDecryptor();
      byte[] numArray = decryptor.TransformFinalBlock(inputBuffer, 0, inputBuffer.Length);
      aesManaged.Clear();
      return numArray;
    }
  }
}
