namespace OfficeIntegration.Common.Utils.Office
{
    /// <summary>
    /// The possible office installation kinds
    /// </summary>
    public enum OfficeInstallationKind
    {
        /// <summary>
        /// X86 installation
        /// </summary>
        X86,

        /// <summary>
        /// X64 installation
        /// </summary>
        X64
    }
}
