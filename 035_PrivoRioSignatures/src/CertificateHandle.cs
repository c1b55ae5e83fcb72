/*
 * Locates an X.509 certificate in the current user's personal store and reads details from it. It
 * can also clear a key's cached PIN and show a certificate viewer. The
 * LoadCertificateFromWindowsStore and GetCertificate overloads narrow the store by serial, by a
 * serial list or by key provider, then either return a single match or open the platform's
 * selection dialog. GetCertInfo builds on the picker and uses GetPersonalID to parse identity
 * numbers out of the subject. ClearPINCache first confirms the certificate is in the store before
 * passing its RSA key to the static CryptoAPI routine, and every picker and viewer starts a helper
 * thread that calls ProcessManager.SetProcessAlwaysTop after half a second.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Reflection;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Threading;
using PrivoRio.Common;

namespace PrivoRio.Signatures
{
    public class CertificateHandle
    {

        #region Constants
        /// <summary>
        /// Picker overloads compare the caller's language, lowercased, against this value; any
        /// other value, including LANGUAGE_EN, selects the English dialog text.
        /// </summary>
        public const string LANGUAGE_VI = "vi_vn";
        public const string LANGUAGE_EN = "en_us";
        #endregion

        #region Variables

        #endregion

        #region Properties

        /// <summary>
        /// When false, a filtered collection holding exactly one certificate is returned without a
        /// dialog; when true, the dialog is shown even for one certificate. The serial-list
        /// overload of GetCertificate ignores this flag.
        /// </summary>
        public bool ShowCertListDialog
        {
            get;
            set;
        }

        #endregion

        #region Contructors

        /// <summary>
        /// The default skips the dialog for single-certificate results.
        /// </summary>
        public CertificateHandle()
        {
            ShowCertListDialog = false;
        }

        #endregion


        #region Methods

        /// <summary>
        /// Get Certificate from My store
        /// </summary>
        /// <returns></returns>
        public X509Certificate2 LoadCertificateFromWindowsStore()
        {
            // Uses Vietnamese dialog text, no token filtering, and discards the result code.
            return LoadCertificateFromWindowsStore(LANGUAGE_VI);
        }

        public X509Certificate2 LoadCertificateFromWindowsStore(String language)
        {
            return LoadCertificateFromWindowsStore(language, false);
        }

        public X509Certificate2 LoadCertificateFromWindowsStore(String language, Boolean isOnlyFromToken)
        {
            Int32 code = 0;
            // The result code is computed but not returned to the caller; use an out-parameter
            // overload to tell a dialog with no selection apart from an empty store.
            return LoadCertificateFromWindowsStore(out code, language, isOnlyFromToken);
        }

        public X509Certificate2 LoadCertificateFromWindowsStore(out Int32 code)
        {
            // Same defaults as the parameterless overload, but exposes the result code.
            return LoadCertificateFromWindowsStore(out code, LANGUAGE_VI, false);
        }

        public X509Certificate2 LoadCertificateFromWindowsStore(out Int32 code, String language, Boolean isOnlyFromToken)
        {
            // Code stays 1 for every outcome except a dialog that returns no single selection,
            // which sets 0; null with code 1 therefore means an empty store, nothing left after
            // filtering, or a CryptographicException.
            code = 1;
            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            try
            {
                store.Open(OpenFlags.OpenExistingOnly);
                X509Certificate2Collection certCol = store.Certificates;
                if (certCol.Count > 0)
                {
                    // Token filtering drops certificates whose private key is not an
                    // RSACryptoServiceProvider, whose provider name contains "microsoft" in any
                    // case, or whose key access throws with "Key does not exist". Other exceptions
                    // are printed and the certificate is kept.
                    if (isOnlyFromToken)
                    {
                        foreach (X509Certificate2 c in store.Certificates)
                        {
                            try
                            {
                                RSACryptoServiceProvider key = c.PrivateKey as RSACryptoServiceProvider;
                                if (key == null)
                                {
                                    certCol.Remove(c);
                                    continue;
                                }
                                if (!string.IsNullOrEmpty(key.CspKeyContainerInfo.ProviderName))
                                {
                                    String providerName = key.CspKeyContainerInfo.ProviderName;
                                    if (providerName.ToLower().Contains("microsoft"))
                                    {
                                        certCol.Remove(c);
                                    }
                                }
                            }
                            catch (Exception e)
                            {
                                if (e.Message.Contains("Key does not exist"))
                                {
                                    certCol.Remove(c);
                                }
                                Console.WriteLine(e.Message);
                            }
                        }
                        // If filtering removes everything, null is returned before any dialog
                        // appears, and code stays 1.
                        if (certCol.Count == 0)
                        {
                            return null;
                        }
                    }
                    if (!ShowCertListDialog)
                    {
                        // Example: two certificates with ShowCertListDialog false still reach the
                        // dialog below; only a count of exactly 1 is returned directly.
                        if (certCol.Count == 1)
                        {
                            return certCol[0];
                        }
                    }
                    // The dialog call below blocks this thread, so the helper thread waits 500 ms
                    // for it to open and then calls SetProcessAlwaysTop on this process.
                    Process process = Process.GetCurrentProcess();
                    new Thread(delegate ()
                    {
                        Thread.CurrentThread.IsBackground = true;
                        Thread.Sleep(500);
                        ProcessManager.SetProcessAlwaysTop(process);
                    }).Start();
                    X509Certificate2Collection selectCert = null;
                    // "VI_VN" or "vi_vn" both select the Vietnamese title and prompt; anything
                    // else gets English.
                    if (language.ToLower().Equals(LANGUAGE_VI))
                    {
                        selectCert = X509Certificate2UI.SelectFromCollection(certCol, "Chứng thư số cho ký", "Vui lòng chọn một trong các chứng thư số dưới đây cho việc ký", X509SelectionFlag.SingleSelection);
                    }
                    else
                    {
                        selectCert = X509Certificate2UI.SelectFromCollection(certCol, "Select Certificate", "Please select one certificate from below list", X509SelectionFlag.SingleSelection);
                    }
                    // With SingleSelection, a count other than one means the dialog closed without
                    // a choice, which is reported as code 0.
                    if (selectCert.Count == 1)
                    {
                        return selectCert[0];
                    }
                    else
                    {
                        code = 0;
                    }
                    return null;
                }
                // Reached when the store holds no certificates at all.
                return null;
            }
            catch (CryptographicException ex)
            {
                Utils.LOG("GetCertificate from Windows Store", ex.Message);
            }
            finally
            {
                // Runs on every return path inside the try, including the early returns.
                store.Close();
            }
            return null;
        }

        /// <summary>
        /// Get Certificate corresponding with serial from serial
        /// </summary>
        /// <param name="serialNumber"></param>
        /// <returns></returns>
        public X509Certificate2 GetCertificate(String serialNumber)
        {
            // An empty serial falls back to the interactive picker with default language and no
            // token filtering.
            if (String.IsNullOrEmpty(serialNumber))
            {
                return LoadCertificateFromWindowsStore();
            }

            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            // Open store to find in it
            store.Open(OpenFlags.ReadOnly);

            // The search lowercases the serial and passes false for validOnly, so expired or
            // untrusted certificates still match. When several match, the first one is returned.
            X509Certificate2Collection certCol = store.Certificates.Find(X509FindType.FindBySerialNumber, serialNumber.ToLower(), false);
            if (certCol.Count == 0)
            {
                Utils.LOG(MethodBase.GetCurrentMethod().Name, "Cannot find certificate with serial number");
                // A serial that is not found does not fail the call. The user is asked to pick
                // instead, and the miss is only logged.
                return LoadCertificateFromWindowsStore();
            }
            return certCol[0];
        }

        /// <summary>
        /// Get Certificate corresponding with serial from serial
        /// </summary>
        /// <param name="serialNumber"></param>
        /// <returns></returns>
        public X509Certificate2 GetCertificate(String serialNumber, out Int32 code)
        {
            // Defaults to Vietnamese dialog text and no token filtering.
            return GetCertificate(serialNumber, out code, LANGUAGE_VI, false);
        }

        public X509Certificate2 GetCertificate(String serialNumber, out Int32 code, String language, Boolean isOnlyFromToken)
        {
            // Code is 1 for a direct serial match; both fallbacks below overwrite it with the
            // picker's result code.
            code = 1;
            if (String.IsNullOrEmpty(serialNumber))
            {
                return LoadCertificateFromWindowsStore(out code, language, isOnlyFromToken);
            }

            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            // Open store to find in it
            store.Open(OpenFlags.ReadOnly);

            X509Certificate2Collection certCol = store.Certificates.Find(X509FindType.FindBySerialNumber, serialNumber.ToLower(), false);
            if (certCol.Count == 0)
            {
                Utils.LOG(MethodBase.GetCurrentMethod().Name, "Cannot find certificate with serial number");
                // The fallback passes on the caller's language and token flag, unlike the
                // single-argument overload.
                return LoadCertificateFromWindowsStore(out code, language, isOnlyFromToken);
            }
            return certCol[0];
        }

        /// <summary>
        /// Get Certificate corresponding with serial from serial
        /// </summary>
        /// <param name="serialNumber"></param>
        /// <returns></returns>
        public X509Certificate2 GetCertificate(List<String> serialList, out Int32 code, String language)
        {
            code = 1;
            // A null or empty list returns null with code 1 and never opens the store or a dialog.
            if (serialList == null || serialList.Count == 0)
            {
                return null;
            }
            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            try
            {
                store.Open(OpenFlags.OpenExistingOnly);
                X509Certificate2Collection certCol = store.Certificates;
                X509Certificate2Collection removeCol = new X509Certificate2Collection();
                foreach (X509Certificate2 x509Cert in certCol)
                {
                    String serial = x509Cert.GetSerialNumberString();
                    // Entries are matched against the whole serial in lowercase or whole uppercase
                    // only. Example: serial "5A1F" is kept for list entries "5a1f" or "5A1F", but
                    // "5a1F" matches neither.
                    if (!serialList.Contains(serial.ToLower()) && !serialList.Contains(serial.ToUpper()))
                    {
                        removeCol.Add(x509Cert);
                    }
                }
                // Removals are collected first and applied after the loop, so certCol is not
                // changed while it is being enumerated.
                foreach (X509Certificate2 removeCert in removeCol)
                {
                    certCol.Remove(removeCert);
                }
                if (certCol.Count > 0)
                {
                    // Unlike LoadCertificateFromWindowsStore, a dialog is shown here even when
                    // only one certificate matches.
                    Process process = Process.GetCurrentProcess();
                    new Thread(delegate ()
                    {
                        Thread.CurrentThread.IsBackground = true;
                        Thread.Sleep(500);
                        ProcessManager.SetProcessAlwaysTop(process);
                    }).Start();
                    X509Certificate2Collection selectCert = null;
                    if (language.ToLower().Equals(LANGUAGE_VI))
                    {
                        selectCert = X509Certificate2UI.SelectFromCollection(certCol, "Chứng thư số cho ký", "Vui lòng chọn một trong các chứng thư số dưới đây cho việc ký", X509SelectionFlag.SingleSelection);
                    }
                    else
                    {
                        selectCert = X509Certificate2UI.SelectFromCollection(certCol, "Select Certificate", "Please select one certificate from below list", X509SelectionFlag.SingleSelection);
                    }
                    if (selectCert.Count == 1)
                    {
                        return selectCert[0];
                    }
                    // If the single-selection dialog yields no certificate, a second dialog in
                    // multi-selection mode is shown. Its first selected certificate is returned.
                    if (language.ToLower().Equals(LANGUAGE_VI))
                    {
                        selectCert = X509Certificate2UI.SelectFromCollection(certCol, "Chứng thư số cho ký", "Vui lòng chọn một trong các chứng thư số dưới đây cho việc ký", X509SelectionFlag.MultiSelection);
                    }
                    else
                    {
                        selectCert = X509Certificate2UI.SelectFromCollection(certCol, "Select Certificate", "Please select one certificate from below list", X509SelectionFlag.MultiSelection);
                    }
                    if (selectCert.Count > 0)
                    {
                        return selectCert[0];
                    }
                    else
                    {
                        // Code 0 is set only when the second dialog also returns nothing; an empty
                        // filtered collection returns null with code 1.
                        code = 0;
                    }
                    return null;
                }
                return null;
            }
            catch (CryptographicException ex)
            {
                Console.WriteLine(ex.Message);
                Utils.LOG("GetCertificate from Windows Store", ex.Message);
            }
            finally
            {
                store.Close();
            }
            return null;
        }

        /// <summary>
        /// Get Certificate corresponding with serial from serial
        /// </summary>
        /// <param name="serialNumber"></param>
        /// <returns></returns>
        public X509Certificate2 GetCertificateBySerial(String serialNumber)
        {
            // Unlike GetCertificate, this lookup never falls back to a dialog. An empty serial or
            // a miss returns null.
            if (String.IsNullOrEmpty(serialNumber))
            {
                return null;
            }

            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            // Open store to find in it
            store.Open(OpenFlags.ReadOnly);

            X509Certificate2Collection certCol = store.Certificates.Find(X509FindType.FindBySerialNumber, serialNumber.ToLower(), false);
            if (certCol.Count == 0)
            {
                Utils.LOG("GetCertificateBySerial", "Cannot find certificate with serial number");
                return null;
            }
            return certCol[0];
        }

        /// <summary>
        /// Get certificate information from Certificate in My Store
        /// </summary>
        /// <returns></returns>
        public CertificateInfo GetCertInfo(String language, Boolean isOnlyFromToken)
        {
            try
            {
                // A dialog may appear here, depending on how many certificates pass the token
                // filter and on ShowCertListDialog.
                X509Certificate2 cert = LoadCertificateFromWindowsStore(language, isOnlyFromToken);

                if (cert == null) return null;
                // Get the serial number of Key Certificate
                String keySerialNumber = cert.GetSerialNumberString();
                String issuerInfo = cert.GetNameInfo(X509NameType.SimpleName, false);
                String subjectInfo = cert.GetNameInfo(X509NameType.SimpleName, true);

                // Dates use the current culture's short date pattern, and any hyphen separators
                // are turned into slashes.
                String notAfter = cert.NotAfter.ToShortDateString().Replace('-', '/');
                String notBefore = cert.NotBefore.ToShortDateString().Replace('-', '/');

                // The DER bytes of the certificate alone are Base64-encoded, without the private
                // key.
                String rawData = Convert.ToBase64String(cert.Export(X509ContentType.Cert));
                String taxNumber = null;
                String personalId = null;
                String passport = null;
                // Missing identity fields stay null; GetPersonalID swallows its own parse errors.
                GetPersonalID(cert, out personalId, out taxNumber, out passport);
                if (keySerialNumber == null || rawData == null)
                {
                    return null;
                }

                CertificateInfo info = new CertificateInfo(keySerialNumber, rawData, issuerInfo, subjectInfo, notBefore, notAfter);
                info.personalId = personalId;
                info.taxNumber = taxNumber;
                info.passport = passport;
                return info;
            }
            catch (Exception ex)
            {
                // Any failure, including one raised inside the picker, is logged and turned into a
                // null result rather than thrown.
                Utils.LOG("GetCertInfo", ex.Message);
                return null;
            }
        }

        /// <summary>
        /// Get certificate information from Certificate in My Store
        /// </summary>
        /// <returns></returns>
        public CertificateInfo GetCertInfo()
        {
            // Vietnamese dialog text and no token filtering.
            return GetCertInfo(LANGUAGE_VI, false);
        }


        /// <summary>
        /// Get MST , CMND from X509 Certificate
        /// </summary>
        /// <param name="x509Cert"></param>
        /// <param name="personalId"></param>
        /// <param name="taxNumber"></param>
        public void GetPersonalID(X509Certificate2 x509Cert, out String personalId, out String taxNumber, out String passport)
        {
            // All three outputs start null, and a field is set only when a subject part matches. A
            // later matching part overwrites an earlier value.
            personalId = null;
            taxNumber = null;
            passport = null;
            try
            {
                String info = x509Cert.Subject;
                // The subject string is split on every comma. Each part is then split on colons,
                // with the value expected after the first colon.
                String[] subArr = info.Split(new char[] { ',' });
                foreach (String sub in subArr)
                {
                    try
                    {
                        // The value after the first colon becomes the tax number. If it also
                        // contains one of the three markers, the text before the marker stays as
                        // the tax number and the third colon field becomes the personal ID.
                        // Example: "…:0101234567 CMND:0123" gives taxNumber "0101234567 "
                        // (trailing space kept) and personalId "0123", untrimmed.
                        if (sub.Contains("1.2.840.113549.1.9.1"))
                        {
                            String[] tmpArr = sub.Split(new char[] { ':' });
                            taxNumber = tmpArr[1].Trim();
                            if (taxNumber.Contains("MA SO THUE"))
                            {
                                String tmp = taxNumber;
                                personalId = tmpArr[2];
                                taxNumber = tmp.Substring(0, tmp.IndexOf("MA SO THUE"));
                            }
                            else if (taxNumber.Contains("CMND"))
                            {
                                String tmp = taxNumber;
                                personalId = tmpArr[2];
                                taxNumber = tmp.Substring(0, tmp.IndexOf("CMND"));
                            }
                            else if (taxNumber.Contains("Ä?á»‹nh danh"))
                            {
                                String tmp = taxNumber;
                                personalId = tmpArr[2];
                                taxNumber = tmp.Substring(0, tmp.IndexOf("Ä?á»‹nh danh"));
                            }
                        }
                        else if (sub.Contains("CMND") || sub.Contains("TOI_TGKDMS_CMND"))
                        {
                            String[] tmpArr = sub.Split(new char[] { ':' });
                            personalId = tmpArr[1].Trim();
                        }
                        else if (sub.Contains("TOI_TGKDMS_HC"))
                        {
                            String[] tmpArr = sub.Split(new char[] { ':' });
                            passport = tmpArr[1].Trim();
                        }
                    }
                    catch
                    {

                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Check if cert is in Store or not
        /// </summary>
        /// <param name="cert"></param>
        /// <returns></returns>
        public Boolean CheckStoreContainCert(X509Certificate2 cert)
        {
            // Membership is decided by X509Certificate2Collection.Contains on a fresh read-only
            // view of the current user's personal store.
            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadOnly);
            return store.Certificates.Contains(cert);
        }

        /// <summary>
        /// Clear PIN Cache of Private key
        /// </summary>
        /// <param name="cert"></param>
        /// <returns></returns>
        public Boolean ClearPINCache(X509Certificate2 cert)
        {
            try
            {
                // Returns false for null, for a certificate not in the store, and for one without
                // a private key. The cast below throws if the key is not an
                // RSACryptoServiceProvider, and that exception is logged and also gives false.
                if (cert == null)
                {
                    return false;
                }
                if (CheckStoreContainCert(cert))
                {
                    if (cert.HasPrivateKey)
                    {
                        RSACryptoServiceProvider privateKey = (RSACryptoServiceProvider)cert.PrivateKey;
                        return ClearPINCache(privateKey);
                    }
                }
            }
            catch (Exception e)
            {
                Utils.LOG("ClearPINCache", e.Message);
            }
            return false;
        }

        /// <summary>
        /// Clear PIN Cache of Private Key
        /// </summary>
        /// <param name="key"></param>
        /// <returns></returns>
        public static Boolean ClearPINCache(RSACryptoServiceProvider key)
        {
            Boolean result = false;
            try
            {
                IntPtr hProv = IntPtr.Zero;
                // The container name, provider name and provider type are logged before the
                // CryptoAPI calls, because they are exactly what is passed to CryptAcquireContext
                // below.
                Utils.LOG("ClearPINCache", key.CspKeyContainerInfo.KeyContainerName);
                Utils.LOG("ClearPINCache", key.CspKeyContainerInfo.ProviderName);
                // Acquires a handle to the key's own container, using its provider name and type
                // with flags 0. Both PIN-clearing calls below need this handle.
                Utils.LOG("ClearPINCache", key.CspKeyContainerInfo.ProviderType.ToString());
                //Obtain a handle to the key container
                if (Crypto.CryptAcquireContext(ref hProv,
                                               key.CspKeyContainerInfo.KeyContainerName,
                                               key.CspKeyContainerInfo.ProviderName,
                                               (UInt32)key.CspKeyContainerInfo.ProviderType,
                                               0))
                {
                    //Clear key exchange PIN cache
                    if (Crypto.CryptSetProvParam(hProv, Crypto.CryptContextParameters.PP_KEYEXCHANGE_PIN, null, 0))
                    {
                        //Clear signature PIN cache
                        if (Crypto.CryptSetProvParam(hProv, Crypto.CryptContextParameters.PP_SIGNATURE_PIN, null, 0))
                        {
                            // Reached only after the context is acquired and both the key-exchange
                            // and signature PINs have been reset with null data. The result is
                            // true only on this path.
                            Utils.LOG("ClearPINCache", "Setting Success ");
                            if (hProv != IntPtr.Zero)
                            {
                                //Release the handle and the memory allocated to CryptoAPI
                                Crypto.CryptReleaseContext(hProv, 0);
                                hProv = IntPtr.Zero;
                            }
                            result = true;
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                Utils.LOG("ClearPINCache", ex.Message);
            }
            // False when any of the three CryptoAPI calls returns false or when an exception is
            // thrown and logged.
            return result;
        }

        /// <summary>
        /// ShowCertificateViewer
        /// </summary>
        /// <param name="String certBase64: noi dung cert base64 string"></param>
        public static int ShowCertificateViewer(String certBase64)
        {
            try
            {
                // Returns 0 for null or empty input, and for Base64 or certificate parsing errors,
                // which are caught and logged.
                if (!string.IsNullOrEmpty(certBase64))
                {
                    X509Certificate2 cert = new X509Certificate2(Convert.FromBase64String(certBase64));
                    if (cert != null)
                    {
                        // The viewer runs on its own thread, so this method returns 1 as soon as
                        // that thread starts rather than when the viewer closes. An inner thread
                        // raises the process to the top 500 ms later.
                        new System.Threading.Thread(delegate ()
                        {
                            Process process = Process.GetCurrentProcess();
                            new System.Threading.Thread(delegate ()
                            {
                                Thread.Sleep(500);
                                ProcessManager.SetProcessAlwaysTop(process);
                            }).Start();
                            X509Certificate2UI.DisplayCertificate(cert);
                        }).Start();
                        return 1;
                    }
                }
            }
            catch (Exception e)
            {
                Utils.LOG("ShowCertificateViewer", e.Message);
            }
            return 0;
        }

        #endregion

    }
}
