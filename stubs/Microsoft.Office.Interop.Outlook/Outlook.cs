// Stand-in for Microsoft.Office.Interop.Outlook (the Outlook host program through COM). Outlook is not installed
// here: creating the Application fails as COM does for a class that is not registered, so the program takes its
// other mail path.
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlItemType
    {
        olMailItem = 0
    }

    public interface _NameSpace
    {
        void Logon(object Profile = null, object Password = null, object ShowDialog = null, object NewSession = null);
    }

    public interface NameSpace : _NameSpace
    {
    }

    public interface Attachments
    {
        object Add(object Source, object Type = null, object Position = null, object DisplayName = null);
    }

    public interface MailItem
    {
        string To { get; set; }
        string Subject { get; set; }
        string Body { get; set; }
        Attachments Attachments { get; }
        void Send();
    }

    public class Application
    {
        private const int ClassNotRegistered = unchecked((int)0x80040154);

        public Application()
        {
            throw new COMException("Outlook is not installed on this machine (class not registered).", ClassNotRegistered);
        }

        public NameSpace GetNamespace(string Type)
        {
            throw new COMException("Outlook is not installed on this machine.", ClassNotRegistered);
        }

        public object CreateItem(OlItemType ItemType)
        {
            throw new COMException("Outlook is not installed on this machine.", ClassNotRegistered);
        }
    }
}
