using System;

namespace DRADEVIO.bt.Library.UserAuth.BiometricLibrary
{
    /// <summary>
    /// Matches a captured template against the templates stored for one user, on the reader the
    /// implementing class drives.
    /// </summary>
    public interface IBiometricMatching : IDisposable
    {
        bool AddStoredTemplate(string storedTemplate);
        bool Verify(string matchingTemplate);
    }
}
