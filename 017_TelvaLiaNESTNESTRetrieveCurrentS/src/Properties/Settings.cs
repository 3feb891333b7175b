using System.Configuration;

namespace TelvaLia.Properties
{
    /// <summary>
    /// The library's settings. The program's configuration file may set them in its
    /// applicationSettings section (TelvaLia.Properties.Settings); the defaults point at the NEST
    /// service on this machine.
    /// </summary>
    public sealed class Settings : ApplicationSettingsBase
    {
        public static Settings Default { get; } = (Settings)Synchronized(new Settings());

        /// <summary>The NEST web service; each operation is posted to its name under this address.</summary>
        [ApplicationScopedSetting]
        [DefaultSettingValue("http://localhost:8097/nest/")]
        public string NESTServiceURL
        {
            get { return (string)this["NESTServiceURL"]; }
        }

        /// <summary>The PensionSync web service; intermediaries, their scopes and jobs are under this address.</summary>
        [ApplicationScopedSetting]
        [DefaultSettingValue("http://localhost:8095/pensionsync/")]
        public string PensionSyncServiceURL
        {
            get { return (string)this["PensionSyncServiceURL"]; }
        }

        /// <summary>How long an operation waits for NEST to process a request before leaving it pending.</summary>
        [ApplicationScopedSetting]
        [DefaultSettingValue("30")]
        public int NESTResponseWaitSeconds
        {
            get { return (int)this["NESTResponseWaitSeconds"]; }
        }
    }
}
