// Stand-in for the Chilkat library (assembly ChilkatDotNet4, namespace Chilkat): MailMan and Email send mail
// through .NET's System.Net.Mail once the mailman is unlocked; the unlock stays in force and no code unlocks
// it here, so every send fails with the error text that says so. KeyContainer and PrivateKey work on the
// RSA key containers of System.Security.Cryptography.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;
using System.Security.Cryptography;

namespace Chilkat
{
    public class Email
    {
        private readonly List<MailAddress> _to = new List<MailAddress>();

        public string Subject { get; set; } = "";
        public string Body { get; set; } = "";
        public string From { get; set; } = "";

        internal IEnumerable<MailAddress> To { get { return _to; } }

        public bool AddTo(string friendlyName, string emailAddress)
        {
            try
            {
                _to.Add(new MailAddress(emailAddress, friendlyName));
                return true;
            }
            catch (FormatException)
            {
                return false;
            }
        }
    }

    /// <summary>Sends mail to an SMTP server with System.Net.Mail.SmtpClient, once unlocked.</summary>
    public class MailMan
    {
        private bool _unlocked;

        public string SmtpHost { get; set; } = "";
        public int SmtpPort { get; set; } = 25;
        public string SmtpUsername { get; set; } = "";
        public string SmtpPassword { get; set; } = "";
        /// <summary>SSL. SmtpClient has no implicit SSL: it opens the secure channel with STARTTLS, as for StartTLS.</summary>
        public bool SmtpSsl { get; set; }
        public bool StartTLS { get; set; }
        public string LastErrorText { get; private set; } = "";

        /// <summary>No unlock code is valid here: this always refuses and the mailman stays locked.</summary>
        public bool UnlockComponent(string unlockCode)
        {
            LastErrorText = "The unlock code is not valid.";
            return false;
        }

        /// <summary>Fails, with its error text, unless the mailman was unlocked.</summary>
        public bool SendEmail(Email email)
        {
            LastErrorText = "";
            if (!_unlocked)
            {
                LastErrorText = "SendEmail: the component is not unlocked (UnlockComponent did not succeed); no mail was sent.";
                return false;
            }
            try
            {
                using (var message = new MailMessage())
                using (var client = new SmtpClient(SmtpHost, SmtpPort))
                {
                    message.From = new MailAddress(email.From);
                    foreach (var to in email.To) message.To.Add(to);
                    message.Subject = email.Subject;
                    message.Body = email.Body;
                    client.EnableSsl = SmtpSsl || StartTLS;
                    if (!string.IsNullOrEmpty(SmtpUsername))
                        client.Credentials = new NetworkCredential(SmtpUsername, SmtpPassword);
                    client.Send(message);
                }
                return true;
            }
            catch (Exception ex)
            {
                LastErrorText = ex.GetBaseException().Message;
                return false;
            }
        }
    }

    /// <summary>An RSA private key taken out of a key container.</summary>
    public class PrivateKey
    {
        internal PrivateKey(RSAParameters parameters) { Parameters = parameters; }

        internal RSAParameters Parameters { get; private set; }
    }

    /// <summary>
    /// An RSA key container of the machine's or the user's key store (CspParameters). .NET cannot list the
    /// containers of a store, so the list is the register this class keeps (a text file beside the program's data,
    /// one name a line) of the containers it has opened or written, less those that no longer exist.
    /// </summary>
    public class KeyContainer
    {
        private readonly Dictionary<bool, List<string>> _names = new Dictionary<bool, List<string>>();
        private string _openName;
        private bool _openMachineKeys;

        public string LastErrorText { get; private set; } = "";

        public bool FetchContainerNames(bool bMachineKeys)
        {
            LastErrorText = "";
            try
            {
                _names[bMachineKeys] = ReadRegister(bMachineKeys).Where(n => Exists(n, bMachineKeys)).ToList();
                return true;
            }
            catch (Exception ex)
            {
                LastErrorText = ex.Message;
                return false;
            }
        }

        public int GetNumContainers(bool bMachineKeys)
        {
            List<string> names;
            return _names.TryGetValue(bMachineKeys, out names) ? names.Count : 0;
        }

        public string GetNthContainerName(bool bMachineKeys, int index)
        {
            List<string> names;
            return _names.TryGetValue(bMachineKeys, out names) && index >= 0 && index < names.Count ? names[index] : null;
        }

        /// <summary>Opens a container that exists.</summary>
        public bool OpenContainer(string name, bool needPrivateKeyAccess, bool bMachineKeys)
        {
            LastErrorText = "";
            if (!Exists(name, bMachineKeys))
            {
                LastErrorText = "The key container " + name + " does not exist.";
                return false;
            }
            _openName = name;
            _openMachineKeys = bMachineKeys;
            Register(name, bMachineKeys);
            return true;
        }

        public void CloseContainer()
        {
            _openName = null;
        }

        /// <summary>The exchange (true) or signature (false) key pair of the open container.</summary>
        public PrivateKey GetPrivateKey(bool bKeyExchangePair)
        {
            LastErrorText = "";
            try
            {
                using (var rsa = new RSACryptoServiceProvider(Csp(_openName, _openMachineKeys, bKeyExchangePair, true)))
                    return new PrivateKey(rsa.ExportParameters(true));
            }
            catch (Exception ex)
            {
                LastErrorText = ex.Message;
                return null;
            }
        }

        /// <summary>Writes the key into the open container and checks that the store kept it.</summary>
        public bool ImportPrivateKey(PrivateKey key, bool bKeyExchangePair)
        {
            LastErrorText = "";
            try
            {
                using (var rsa = new RSACryptoServiceProvider(Csp(_openName, _openMachineKeys, bKeyExchangePair, false)))
                {
                    rsa.PersistKeyInCsp = true;
                    rsa.ImportParameters(key.Parameters);
                }
                using (var check = new RSACryptoServiceProvider(Csp(_openName, _openMachineKeys, bKeyExchangePair, true)))
                {
                    if (!check.ExportParameters(false).Modulus.SequenceEqual(key.Parameters.Modulus))
                    {
                        LastErrorText = "The key store did not keep the imported key.";
                        return false;
                    }
                }
                Register(_openName, _openMachineKeys);
                return true;
            }
            catch (Exception ex)
            {
                LastErrorText = ex.Message;
                return false;
            }
        }

        /// <summary>Deletes the open container from its store.</summary>
        public bool DeleteContainer()
        {
            LastErrorText = "";
            try
            {
                using (var rsa = new RSACryptoServiceProvider(Csp(_openName, _openMachineKeys, true, true)))
                {
                    rsa.PersistKeyInCsp = false;
                    rsa.Clear();
                }
                return true;
            }
            catch (Exception ex)
            {
                LastErrorText = ex.Message;
                return false;
            }
        }

        private static CspParameters Csp(string name, bool machineKeys, bool exchange, bool existing)
        {
            if (string.IsNullOrEmpty(name)) throw new InvalidOperationException("No key container is open.");
            var flags = CspProviderFlags.NoFlags;
            if (machineKeys) flags |= CspProviderFlags.UseMachineKeyStore;
            if (existing) flags |= CspProviderFlags.UseExistingKey;
            return new CspParameters { KeyContainerName = name, Flags = flags, KeyNumber = exchange ? (int)KeyNumber.Exchange : (int)KeyNumber.Signature };
        }

        private static bool Exists(string name, bool machineKeys)
        {
            try
            {
                using (new RSACryptoServiceProvider(Csp(name, machineKeys, true, true))) return true;
            }
            catch (CryptographicException)
            {
                return false;
            }
        }

        private static string RegisterFile(bool machineKeys)
        {
            var folder = Environment.GetFolderPath(machineKeys ? Environment.SpecialFolder.CommonApplicationData : Environment.SpecialFolder.ApplicationData);
            return Path.Combine(folder, "ChilkatDotNet4", "keycontainers.txt");
        }

        private static List<string> ReadRegister(bool machineKeys)
        {
            var file = RegisterFile(machineKeys);
            return File.Exists(file) ? File.ReadAllLines(file).Where(l => l.Length > 0).Distinct().ToList() : new List<string>();
        }

        private static void Register(string name, bool machineKeys)
        {
            var names = ReadRegister(machineKeys);
            if (names.Contains(name)) return;
            names.Add(name);
            var file = RegisterFile(machineKeys);
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            File.WriteAllLines(file, names);
        }
    }
}
