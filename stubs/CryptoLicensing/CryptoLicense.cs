// Stand-in for the LogicNP.CryptoLicensing licence library, which is not served. It stands for a licence
// check that this build can't make: it holds no key and verifies no signature, so Status is never Valid,
// whatever licence code, user data or validation key it is given. Load and Save keep the code (and its
// user data) in a small file per storage mode under the user's application-data folder.
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace LogicNP.CryptoLicensing
{
    public enum LicenseStorageMode { ExeConfigRoamingAndLocal = 1, ToRegistry = 2 }

    public enum LicenseStatus { NotValidated, Valid, Invalid }

    public class CryptoLicense
    {
        private readonly LicenseStorageMode _storageMode;

        /// <summary>The validation key is taken and not used: the stand-in checks no signature.</summary>
        public CryptoLicense(LicenseStorageMode storageMode, string validationKey)
        {
            _storageMode = storageMode;
        }

        public string LicenseCode { get; set; }

        public string UserData { get; set; } = "";

        /// <summary>Never Valid: NotValidated without a code, Invalid with one.</summary>
        public LicenseStatus Status => string.IsNullOrEmpty(LicenseCode) ? LicenseStatus.NotValidated : LicenseStatus.Invalid;

        private string StorePath => Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
            "LogicNP.CryptoLicensing", "license-" + (int)_storageMode + ".txt");

        /// <summary>Reads the code and user data last saved under this storage mode.</summary>
        public bool Load()
        {
            if (!File.Exists(StorePath)) return false;
            var lines = File.ReadAllLines(StorePath);
            LicenseCode = lines.Length > 0 && lines[0].Length > 0 ? lines[0] : null;
            UserData = lines.Length > 1 ? lines[1] : "";
            return LicenseCode != null;
        }

        public void Save()
        {
            Directory.CreateDirectory(Path.GetDirectoryName(StorePath));
            File.WriteAllLines(StorePath, new[] { LicenseCode ?? "", UserData ?? "" });
        }

        public void Remove()
        {
            if (File.Exists(StorePath)) File.Delete(StorePath);
            LicenseCode = null;
            UserData = "";
        }

        /// <summary>A code of this machine: SHA-1 of the machine name, in Base64.</summary>
        public string GetLocalMachineCodeAsString()
        {
            using (var sha = SHA1.Create())
                return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName)));
        }
    }
}
