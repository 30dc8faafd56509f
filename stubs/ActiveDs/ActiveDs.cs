// Stand-in for the Active Directory Service Interfaces (ActiveDs). ADSI is a Windows host service
// that is not here: only the interfaces the code declares; the WinNT:// monikers that would hand
// out objects fail in GetObject, and the callers' error handling runs.
namespace ActiveDs
{
    public interface IADsFileService
    {
        object Create(string bstrClassName, string bstrRelativeName);
    }

    public interface IADsFileShare
    {
        string Path { get; set; }
        void SetInfo();
    }
}
