// Stands in for the enumerations of Microsoft.Office.Interop.Outlook (Outlook's object model) that the
// project names: the members it names and those the stand-in hands back, no more. The numbers follow what
// the project's code shows (body-format and recurrence-state texts in mOutlookCode, save-as types that
// Redemption shares, default-folder numbers as Redemption is given them; item types, attachment types,
// inspector-close modes and flag states as the add-in 003 passes and tests them).
namespace Microsoft.Office.Interop.Outlook
{
    public enum OlDefaultFolders
    {
        olFolderInbox = 6,
    }

    public enum OlSaveAsType
    {
        olRTF = 1,
        olDoc = 4,
        olHTML = 5,
        olMSGUnicode = 9,
    }

    public enum OlBodyFormat
    {
        olFormatPlain = 1,
        olFormatHTML = 2,
        olFormatRichText = 3,
    }

    public enum OlRecurrenceState
    {
        olApptNotRecurring = 0,
        olApptMaster = 1,
        olApptOccurrence = 2,
    }

    public enum OlAddressEntryUserType
    {
        olOutlookContactAddressEntry = 10,
        olSmtpAddressEntry = 30,
    }

    public enum OlItemType
    {
        olMailItem = 0,
        olAppointmentItem = 1,
        olTaskItem = 3,
        olPostItem = 6,
    }

    public enum OlAttachmentType
    {
        olByValue = 1,
        olEmbeddeditem = 5,
    }

    public enum OlInspectorClose
    {
        olSave = 0,
        olDiscard = 1,
    }

    public enum OlFlagStatus
    {
        olNoFlag = 0,
        olFlagComplete = 1,
        olFlagMarked = 2,
    }
}
