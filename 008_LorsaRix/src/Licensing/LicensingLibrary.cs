using System;
using System.Globalization;
using Microsoft.Win32;

namespace LorsaRix.Licensing
{
    /// <summary>
    /// The licence state of one product. The trial counts TrialDays from the first run, whose date
    /// is kept in HKCU\Software\LorsaRix\Licensing\&lt;product code&gt;; a registered user needs a key
    /// that the vendor's activation server accepts.
    /// </summary>
    public class LicensingLibrary
    {
        private const string REGISTRY_ROOT = @"Software\LorsaRix\Licensing\";
        private const string TRIAL_START = "TrialStart";

        private readonly string _productCode;
        private readonly string _registrationKey;

        public string ProductName { get; private set; }
        public string WebSite { get; private set; }
        public string RegisteredUser { get; private set; }
        public int TrialDays { get; set; }
        public int TrialDaysLeft { get; private set; }
        public bool LicensedUser { get; private set; }

        public LicensingLibrary(string productCode, string productName, string webSite, string registeredUser, string registrationKey)
        {
            _productCode = productCode;
            ProductName = productName;
            WebSite = webSite;
            RegisteredUser = registeredUser;
            _registrationKey = registrationKey;
        }

        /// <summary>
        /// True for a registered user or inside the trial. The first call for a product starts its
        /// trial; later calls count the days from that date.
        /// </summary>
        public bool CheckLicense()
        {
            LicensedUser = _registrationKey != "" && Register(RegisteredUser, _registrationKey);

            using (RegistryKey objKey = Registry.CurrentUser.CreateSubKey(REGISTRY_ROOT + _productCode))
            {
                object objStart = objKey.GetValue(TRIAL_START);
                if (objStart == null)
                {
                    objStart = DateTime.Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
                    objKey.SetValue(TRIAL_START, objStart);
                }
                TrialDaysLeft = Math.Max(0, TrialDays - (DateTime.Today - Util.cDate(objStart).Date).Days);
            }
            return LicensedUser || TrialDaysLeft > 0;
        }

        /// <summary>
        /// Keys are issued and checked by the vendor's activation server, which this program cannot
        /// reach, and no key is known offline: every registration is refused.
        /// </summary>
        public bool Register(string userName, string registrationKey)
        {
            return false;
        }

        /// <summary>
        /// The licence line for the About box.
        /// </summary>
        public string AdditionalInfo
        {
            get
            {
                CheckLicense();
                if (LicensedUser) return "Registered to " + RegisteredUser;
                if (TrialDaysLeft > 0) return "Trial version: " + TrialDaysLeft + " days left";
                return "Trial version: the trial period is over";
            }
        }
    }
}
