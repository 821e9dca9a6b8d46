// Stand-in for the licence system (DPTechnology.SecSystem): the licence server cannot be had here,
// so this one always refuses. No checkout succeeds, no licence is ever held and no feature is valid.
using System;

namespace DPTechnology.SecSystem.SecInterfaces
{
    /// <summary>What a checkout asks for: product, OEM, activation id and licence server.</summary>
    public interface IDptSecLicenseRequest
    {
        int ActivationId { get; set; }
        int ProductType { get; set; }
        int OemId { get; set; }
        string Address { get; set; }
        int Port { get; set; }
    }

    public interface IDptSecConfigMgr
    {
        IDptSecLicenseRequest GetDefaultLicenseRequest(int productType, int oemId);
    }

    public interface IDptSecEnforcementMgr
    {
        void CheckOutLicense(IDptSecLicenseRequest request, double assemblyDate);
        void CheckInLicense();
        bool HasValidLicense();
        bool IsFeatureSecured(int feature);
    }
}

namespace DPTechnology.SecSystem.SecClasses
{
    using DPTechnology.SecSystem.SecInterfaces;

    public class CDptSecLicenseRequest : IDptSecLicenseRequest
    {
        public int ActivationId { get; set; }
        public int ProductType { get; set; }
        public int OemId { get; set; }
        public string Address { get; set; } = "";
        public int Port { get; set; } = -1;
    }

    /// <summary>Entry to the licence system: its configuration and its enforcement.</summary>
    public class CDptSecSystem
    {
        private readonly ConfigMgr m_Config = new ConfigMgr();
        private readonly EnforcementMgr m_Enforcement = new EnforcementMgr();

        public int LocaleId { get; private set; } = 1033;

        public void Init(int localeId, bool silent)
        {
            LocaleId = localeId;
        }

        public IDptSecConfigMgr GetConfigManager() => m_Config;

        public IDptSecEnforcementMgr GetEnforcementMgr() => m_Enforcement;

        /// <summary>No licence is configured here, so the default request carries no activation id
        /// and no server.</summary>
        private class ConfigMgr : IDptSecConfigMgr
        {
            public IDptSecLicenseRequest GetDefaultLicenseRequest(int productType, int oemId)
            {
                return new CDptSecLicenseRequest { ProductType = productType, OemId = oemId };
            }
        }

        /// <summary>Refuses every checkout; with nothing checked out there is no valid licence and
        /// no secured feature.</summary>
        private class EnforcementMgr : IDptSecEnforcementMgr
        {
            public void CheckOutLicense(IDptSecLicenseRequest request, double assemblyDate)
            {
                string server = string.IsNullOrEmpty(request?.Address) ? "(none)" : request.Address + ":" + request.Port;
                throw new UnauthorizedAccessException("The licence system refused the checkout of product "
                    + request?.ProductType + " (activation id " + request?.ActivationId + ", server " + server
                    + "): no licence is available.");
            }

            public void CheckInLicense()
            {
            }

            public bool HasValidLicense()
            {
                throw new UnauthorizedAccessException("No licence is checked out.");
            }

            public bool IsFeatureSecured(int feature) => false;
        }
    }
}

namespace DPTechnology.SecurityGUI
{
    using DPTechnology.SecSystem.SecClasses;

    /// <summary>The licence dialog. With no licence to choose from, it returns at once as cancelled:
    /// the request comes back with activation id 0.</summary>
    public class GUI
    {
        public void GetLicenseRequestData(int localeId, CDptSecLicenseRequest request, double assemblyDate)
        {
            request.ActivationId = 0;
        }
    }
}
