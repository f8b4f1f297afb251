'Contains the name of language dependent variables
Public Module mLanguages

    'Outlook Export Phrases
    Public Const LANG_PROGRESS_STATUS As String = "Progress Status"
    ''' <summary>
    ''' Every phrase from here on is a Public field and not a Const, because LoadLanguages must
    ''' overwrite it. The initializer is the English text that applies until LoadLanguages runs. It
    ''' also stays in effect for any field whose assignment is skipped when LoadLanguages stops
    ''' early on an error. LANG_PROGRESS_STATUS, the one Const above, is never assigned in
    ''' LoadLanguages, so it stays English in every language.
    ''' </summary>
    Public LANG_OUTLOOK_FOLDER As String = "Outlook Folder"
    ''' <summary>
    ''' LoadLanguages looks up each field under a literal key spelled exactly like the field's name.
    ''' Renaming a field therefore does not rename its key, and changing the key string alone makes
    ''' the lookup read a different entry.
    ''' </summary>
    Public LANG_EXPORT_SETTINGS As String = "Export Settings"
    ''' <summary>
    ''' The displayed text comes from the key LANG_SELECTED_FOLDER_MAILBOX. The word after the
    ''' underscore in the name has no effect on what is shown.
    ''' </summary>
    Public LANG_SELECTED_FOLDER_MAILBOX As String = "Selected folder"
    Public LANG_DESTINATION_FOLDER As String = "Destination Folder"
    Public LANG_OVERWRITE_EXISTING_DOC As String = "Overwrite existing files (if any)"
    ''' <summary>
    ''' The first, second and third part labels, with LANG_SEPARATOR, are four independent fields.
    ''' This module only stores their texts and never joins them into a name.
    ''' </summary>
    Public LANG_FIRST_PART_NAME As String = "1st part"
    Public LANG_SEPARATOR As String = "Separator"
    Public LANG_SECOND_PART_NAME As String = "2nd part"
    Public LANG_DOCUMENT_NAME As String = "Document Name"
    Public LANG_MAINTAIN_SINGLE_PDF_FILE As String = "Maintain a single PDF file"
    Public LANG_SPECIFY_NAME_FOR_SINGLE_PDF As String = "Specify a name for the single PDF"
    Public LANG_USE_FOLDER_NAME As String = "Use Folder Name"
    Public LANG_CONFIRM_TO_ADD_FOLDER As String = "Click 'Confirm' to add this folder"
    ''' <summary>
    ''' LANG_AUTOMATIC_EXPORT and LANG_AUTOMATIC_EMBED are short headings. LANG_AUTO_EXPORT_PDF and
    ''' LANG_AUTO_EMBED_PDF further down carry longer wording under their own keys, so a translation
    ''' can change each pair separately.
    ''' </summary>
    Public LANG_AUTOMATIC_EXPORT As String = "Automatic Export"
    Public LANG_DOCUMENT_FORMAT As String = "Document Format"
    Public LANG_AUTOMATIC_EMBED As String = "Automatic Embedding of PDF"
    ''' <summary>
    ''' The wording closely matches LANG_FrameNewFolder near the end of the module. Each is still
    ''' reloaded from its own key, so the two texts can differ once a language is loaded.
    ''' </summary>
    Public LANG_SPECIFY_FOLDER_FOR_AUTO_EMBED As String = "Specify a new folder to monitor for Automatic Insert"
    Public LANG_BATCH_EXPORT As String = "Batch Export"
    Public LANG_SPECIFY_FOLDER_TO_SAVE_DOCS As String = "Specify the destination folder to save all the documents"
    Public LANG_NAMING_SCHEME As String = "Specify document naming scheme"
    Public LANG_GENERIC_NAME As String = "Use a Generic Name"
    Public LANG_USE_OUTLOOK_METADATA As String = "Use Outlook Item Metadata"
    Public LANG_THIRD_PART_NAME As String = "3rd part of the name"
    ''' <summary>
    ''' The underscore continues the declaration onto the next physical line. The default text holds
    ''' the literal token [X], which this module stores unchanged and never replaces.
    ''' </summary>
    Public LANG_BATCH_INFO_STICKY As String = _
    "You have selected [X] items for batch processing of attachments to PDFs and re-attach back to each original item."
    Public LANG_PROCESS_CONTINUE As String = "Click 'Process' button to continue."
    ''' <summary>
    ''' LANG_NEW_FOLDERS_FOR_AUTO_DOC and LANG_NEW_FOLDERS_FOR_AUTO_DOC2 are separate keys. A
    ''' translation must supply both, and an error on either stops the loading of every field after
    ''' it.
    ''' </summary>
    Public LANG_NEW_FOLDERS_FOR_AUTO_DOC As String = _
    "You have added new Outlook folders for automatic generation of Documents:"
    Public LANG_PROCESS_ITEMS_IN_FOLDER As String = _
    "Process and generate documents from the items under the above Outlook folders"
    Public LANG_NEW_FOLDERS_FOR_AUTO_DOC2 As String = _
    "What do you want to do with the existing items in these Outlook folders?"

    '************************************************************
    'Generic Phrases

    Public LANG_ATTACHMENTS_TO_PDF As String = "Attachments to PDF"
    ''' <summary>
    ''' The generic phrases keep the same relative order here as their assignments in LoadLanguages.
    ''' Walking both lists side by side is the quickest way to confirm a new field also received an
    ''' assignment.
    ''' </summary>
    Public LANG_FILE_NAMING As String = "File Naming"
    Public LANG_AUTOMATION As String = "Automation"
    Public LANG_OTHERS As String = "Others"
    Public LANG_EXPORT_ATTACHMENTS_TO_PDF As String = "Export attachments as PDF"
    Public LANG_OUTPUT_SETTINGS As String = "Output Settings"
    Public LANG_EMBED_PDF As String = "Embed PDF"
    ''' <summary>
    ''' The continuation puts only the text on the next line. Loading replaces the whole string with
    ''' objPhrases("LANG_OUTPUT_INDIVIDUAL_PDF").LangPhrase.
    ''' </summary>
    Public LANG_OUTPUT_INDIVIDUAL_PDF As String = _
    "Save Email as PDF with Attachments Converted as Separate PDFs"
    Public LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF As String = "Save Email as PDF and Combine Attachments as Another PDF"
    Public LANG_MERGE_ALL_EMAIL_PDF As String = "Append all attachments to the email PDF"
    Public LANG_PUT_EMAIL_AT_THE_END_PDF As String = "Put the email at the end"
    Public LANG_OUTPUT_TO_SUBFOLDER As String = "Output to a subfolder"
    Public LANG_EXCLUDE_ATTACHMENTS_WHEN_FORWARDING As String = "Exclude attachment PDFs when forwarding"
    Public LANG_IGNORE_STYLES As String = "Ignore Styles in HTML attachments"
    Public LANG_EXTENSIONS_ALLOWED As String = "Only those attachments with the following extensions:"

    ''' <summary>
    ''' LANG_EMBED_PDF_VERSION_EMAIL and LANG_EMBED_PDF_VERSION further down share most of their
    ''' English wording. They are still distinct keys, and each needs its own entry.
    ''' </summary>
    Public LANG_EMBED_PDF_VERSION_EMAIL As String = "Embed PDF version of attachments to Email"
    Public LANG_EMBED_PDF_INFO As String = _
    "How do you like the PDF versions of the attachments to be embedded to the original email?"
    Public LANG_CONVERT_SEPARATE_PDF_EMBED As String = "Convert each attachment to Separate PDF"
    Public LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED As String = "Combine Attachments to One PDF"
    Public LANG_CONVERT_MERGED_ALL_PDF_EMBED As String = "Combine Item and Attachments to One PDF"

    Public LANG_FLAG_EMAIL As String = "Flag the email item"
    Public LANG_COMPLETED As String = "Completed"
    Public LANG_MARKED As String = "Marked"
    Public LANG_MAIL As String = "E-Mail"
    Public LANG_APPOINTMENT As String = "Appointment"
    Public LANG_TASK As String = "Task"
    Public LANG_DATE_FORMAT_TO_USE As String = "Date Format to use on output file"
    Public LANG_FLAG_AUTO_PROCESSED_ITEMS_AS As String = _
    "Flag the auto-processed Outlook items as"
    Public LANG_DISABLE_TOOLBARS_IN As String = "Disable toolbars in"
    Public LANG_PDF_OPTIMIZATION As String = "PDF Optimization"
    Public LANG_OPTIMIZE_QUALITY As String = "Optimize for Quality"
    Public LANG_OPTIMIZE_PUBLISHING As String = "Optimize for Publishing"
    Public LANG_LARGER_FILE_SIZE As String = "Larger file size"
    Public LANG_SMALLER_FILE_SIZE As String = "Smaller file size"
    Public LANG_WHEN_APPENDING_TO_EXISTING_PDF As String = _
    "When appending to existing PDF"
    Public LANG_OUTPUT_EXISTING_PDF As String = "Output to the existing PDF"
    Public LANG_OUTPUT_NEW_FILE As String = "Output a new file"

    Public LANG_ATTACHMENTS_OUTPUT As String = "Raw Attachments Output"
    Public LANG_OUTPUT_ATTACHMENTS_TO_SUBFOLDER As String = "Output raw attachments to a subfolder"
    Public LANG_INLINE_IMAGES As String = "Exclude inline images"
    Public LANG_EXCLUDE_HIDDEN_ATTACHMENTS As String = "Exclude hidden attachments"
    ''' <summary>
    ''' The field name and its lookup key both use the spelling shown here. Any change to one must
    ''' be matched in the other for the lookup to keep finding the entry.
    ''' </summary>
    Public LANG_EXCLUDE_ATTACHMNETS_OUTPUT_AUTO As String = "Exclude attachments output on automation"

    Public LANG_PAGE_SETUP As String = "Page Setup"
    ''' <summary>
    ''' The key is LANG_PAPER_SIZE even though the default text says Page Size. The text a user sees
    ''' after loading comes only from that key's entry.
    ''' </summary>
    Public LANG_PAPER_SIZE As String = "Page Size"
    Public LANG_ORIENTATION As String = "Orientation"

    Public LANG_CONFIRM As String = "Confirm"
    ''' <summary>
    ''' The &amp; operator turns the integer 10000 into the text "10000" when the field is
    ''' initialized. The default therefore reads "There are more than 10000 Outlook items selected
    ''' ..." and is one fixed string. After LoadLanguages the entire sentence, number included,
    ''' comes from the LANG_LIMIT_REACHED entry, so the number is not tied to any other value in
    ''' this module.
    ''' </summary>
    Public LANG_LIMIT_REACHED As String = "There are more than " & 10000 & _
    " Outlook items selected for merging into a single PDF document. " & _
    "EmailToPDF add-in is not designed to process that much items at one go. " & _
    "It is recommended that you process in group of few hundreds. " & _
    "Do you want to adhere to this recommendation and proceed?"
    Public LANG_PDF_VERSION_EMBEDED_SUCCESS As String = _
    "PDF version of the attachments embedded to the parent email successfully!"
    ''' <summary>
    ''' The literal token [X] is kept as-is here and in the loaded translation. This module performs
    ''' no substitution on it.
    ''' </summary>
    Public LANG_DOCUMENT_GENERATED_SUCCESS As String = "[X] document generated successfully at :"
    Public LANG_PLEASE_WAIT_EMBEDDING As String = "Embedding all documents to new email. Please wait…"
    Public LANG_PLEASE_WAIT_REQUEST_PROCESSING As String = _
    "Your request for document processing is currently undergoing. Please wait…"
    Public LANG_PLEASE_WAIT_MERGING As String = "Merging all documents. Please wait…"
    Public LANG_PDF_GENERATED_SUCCESSFULLY_AT As String = "PDF generated successfully at:"
    Public LANG_CLICK_UPDATE_INFO As String = "Click 'Update' to save the settings for this folder"
    Public LANG_UPDATE_CHANGES As String = "Update the changes >>"
    Public LANG_CHOOSE_VALID_FOLDER As String = "Please specify a valid folder to save the documents!"
    Public LANG_ENTER_A_FILE_NAME As String = "Please enter a file name for single PDF option!"
    Public LANG_CHOOSE_ATLEAST_ONE_NAMING_SCHEME As String _
    = "Select at least one field to be used for naming the document"
    Public LANG_CHOOSE_FOLDER_TO_STORE As String = _
    "Choose a folder to which processed documents (from emails/attachments) would be stored."
    Public LANG_INPUT_GENERIC_NAME_INFO As String = _
    "Please input a generic name for all documents!"
    Public LANG_CHOOSE_OPTION_TO_CONTINUE As String = "Please specify an option from above to continue!"
    Public LANG_SUCCESS_PROCESS As String = "Successfully processed all the existing items!"

    Public LANG_APPEND_TO_EXISTING_PDF As String = "Append to Existing PDF"
    Public LANG_EMBED_PDF_VERSION As String = "Embed PDF version of attachments"
    ''' <summary>
    ''' LANG_EXPORT_AS_PDF and LANG_FORWARD_AS_PDF have the same English defaults as LANG_EXPORT_AS
    ''' and LANG_FORWARD_AS below. All four are looked up separately, so a language may word each
    ''' pair differently.
    ''' </summary>
    Public LANG_EXPORT_AS_PDF As String = "Save as PDF"
    Public LANG_FORWARD_AS_PDF As String = "Forward as PDF"

    ''' <summary>
    ''' These two duplicate the defaults above but are assigned from the keys LANG_EXPORT_AS and
    ''' LANG_FORWARD_AS. A missing entry for either stops loading at that point.
    ''' </summary>
    Public LANG_EXPORT_AS As String = "Save as PDF"
    Public LANG_FORWARD_AS As String = "Forward as PDF"

    Public LANG_NAME As String = "Name"
    Public LANG_PREFIX As String = "Prefix"
    Public LANG_SUFFIX As String = "Suffix"

    Public LANG_EXCLUDE_ZIP As String = "Exclude Compressed Zip File"
    Public LANG_EXCLUDE_MSG As String = "Exclude Email MSG File"
    Public LANG_EXCLUDE_EML As String = "Exclude Email EML File"
    ''' <summary>
    ''' Despite the CONST_ prefix this is an ordinary field, since LoadLanguages assigns it, which a
    ''' Const would not allow. Its text holds the literal tokens [DATE] and [LF], which this module
    ''' keeps verbatim.
    ''' </summary>
    Public CONST_NEW_VERSION_AVAILABLE As String = "A new version of Email To PDF Addin is available ([DATE])! Would you like to download and upgrade to this new version? [LF] NOTE: Shutdown Outlook before running the upgrade!"

    Public CONST_NO_INTERNET_CONNECTION_AVAILABLE As String = _
    "No Internet Connection available!"
    ''' <summary>
    ''' The literal token [BUILD] is stored unchanged. Whatever text the loaded language supplies
    ''' replaces this default, token included.
    ''' </summary>
    Public CONST_NO_NEW_VERSION_AVAILABLE As String = "No version newer than ([BUILD]) released yet!"
    Public CONST_CHECK_FOR_NEW_VERSION As String = "Check for New Version"

    Public LANG_PORTRAIT As String = "Portrait"
    Public LANG_LANDSCAPE As String = "Landscape"

    Public LANG_EXPORT_TO_FILE As String = "Export to File"
    Public LANG_MERGE_TO_SINGLE As String = "Combine selected Items to One PDF"
    Public LANG_ATTACH_AND_FORWARD As String = "Attach and Forward…"
    Public LANG_APPEND_EMBED_PDF As String = "Append/Embed PDF…"
    Public LANG_APPEND_ITEMS_TO_PDF As String = "Append the selected item(s) to an existing PDF file…"
    Public LANG_EMBED_ATTACHMENTS_TO_ITEMS As String = "Embed PDF version of the attachments to selected item(s)"
    Public LANG_AUTO_EXPORT_PDF As String = "Automatic Export to PDF and other document formats"
    Public LANG_AUTO_EMBED_PDF As String = "Automatic embedding of PDF version of attachments"
    Public LANG_PURCHASE_NOW As String = "Purchase Now"
    Public LANG_PROCESS As String = "Process"

    'Menu Based Options
    Public LANG_OVERWRITE_CONFIRMATION As String = "'[X]' already exists! Do you want to overwrite it?"

    ''' <summary>
    ''' The continuation puts the long default on its own line. LoadLanguages still replaces it with
    ''' the entry under LANG_AUTO_CHECK_NEW_VERSION_FROM_WWW.
    ''' </summary>
    Public LANG_AUTO_CHECK_NEW_VERSION_FROM_WWW As String = _
        "Auto-check new version from www.peldenor.com and offer to install if a new version is available"
    Public LANG_CONTEXT_MENU_ON_TOP As String = "Show Context menu on top"
    Public LANG_AS_PDF_PAGES As String = "As PDF Pages"
    Public LANG_AS_ATTACHMENT_PDF_FILE As String = "As an Attachment (PDF Portfolio file)"
    Public LANG_AS_ATTACHMENT_MSG_FILE As String = "As an Attachment (MSG Email file)"
    Public LANG_AS_ORIGINAL_ATTACHMENTS As String = "As Original Attachments"
    Public LANG_SAVE_AS_PDF_PORTFOLIO As String = "Save Item as PDF with Original Attachments Embedded Inside"
    Public LANG_FORWARD_AS_PDF_PORTFOLIO As String = "Forward Item as PDF with Original Attachments Inside"
    Public LANG_FORWARD_AS_SEPARATE_PDFS As String = "Forward Item as PDF with Attachments converted as separate PDFs"
    Public LANG_ADD As String = "Add"

    Public LANG_SELECT_A_MAILBOX As String = "Select a mailbox"
    Public LANG_NONE As String = "None"

    ''' <summary>
    ''' The CONST_ fields in this group and the later error-report group are variables like the
    ''' rest. Their assignments in LoadLanguages carry no numeric label of their own.
    ''' </summary>
    Public CONST_INVALID_FOLDER As String = "Invalid Folder"
    Public CONST_DIALOG_SELECT_MAILBOX As String = "Select an exchange mailbox to monitor"
    Public CONST_OUTLOOK2003_NEEDED As String = "Outlook 2007 or later required to use this application!"
    Public CONST_ERROR_RUNNING_EXE As String = "Exception occured when running the file"
    Public CONST_VIEW_REPORT As String = "View Report"
    Public CONST_HIDE_REPORT As String = "Hide Report"
    ''' <summary>
    ''' The three pieces are joined with &amp; into a single string at initialization. The loaded
    ''' translation replaces the joined result as one value, not piece by piece.
    ''' </summary>
    Public CONST_EXCEPTION_DESCRIPTION As String = "An unknown exception has occured. A report on " & _
    "the exception has been generated. It is highly recommended that you send this report to us to " & _
    "help diagnose the exception."

    'mOptions.vb
    Public LANG_gbUIPlacementDesc As String = _
    "Placement for EmailToPDF toolbars in Outlook"
    ''' <summary>
    ''' This group's keys keep each field name's exact prefix and casing, for example
    ''' "LANG_lblExplorerWindow". The lookup string in LoadLanguages repeats the name character for
    ''' character.
    ''' </summary>
    Public LANG_lblExplorerWindow As String = "In Explorer window"
    Public LANG_FIRST_PLACEMENT As String = "First Placement"
    Public LANG_LAST_PLACEMENT As String = "Last Placement"
    ''' <summary>
    ''' LANG_chkDedicatedRibbonTabExplorer and LANG_chkDedicatedRibbonTabInspector differ only in
    ''' their last word. They are separate entries that both need translating.
    ''' </summary>
    Public LANG_chkDedicatedRibbonTabExplorer As String = "Use a dedicated tab on Explorer window"
    Public LANG_lblnspectorWindow As String = "In Inspector window"
    Public LANG_chkDedicatedRibbonTabInspector As String = "Use a dedicated tab on Inspector window"
    ''' <summary>
    ''' The continuation places only the text on the next line. The value is replaced from the key
    ''' LANG_lblRibbonRestartRequired like every other field in this group.
    ''' </summary>
    Public LANG_lblRibbonRestartRequired As String = _
    "Please note that changes in these settings would be applied only after Outlook restart"
    Public LANG_CHOOSE As String = "Choose"
    Public LANG_SAVE As String = "Save"
    Public LANG_GENERAL As String = "General"
    Public LANG_USER_INTERFACE As String = "User Interface"
    Public LANG_optNothing As String = "Do Nothing"
    Public LANG_PROCEED As String = "Proceed"
    Public LANG_WHAT_DO_YOU_WANT_TO_DO As String = "What do you want to do?"
    Public LANG_SELECT_FOLDER As String = "Select Folder..."
    Public LANG_lblSelectedMailbox As String = "New delected folder"
    Public LANG_CONFIRM_AND_ADD As String = "Confirm & Add"
    Public LANG_lblMonitoredFoldersList As String = "Monitored Folders list"
    Public LANG_REMOVE As String = "Remove"
    Public LANG_EXIT As String = "Exit"
    Public LANG_AUTO_UPGRADE As String = "Automatic upgrade"

    ''' <summary>
    ''' The key is LANG_LOAD even though the default text is Show. What a user sees after loading
    ''' depends only on that key's entry.
    ''' </summary>
    Public LANG_LOAD As String = "Show"
    Public LANG_CLEAR As String = "Clear"


    'frmMain
    Public LANG_HELP As String = "Help"
    Public LANG_HELP_TOPICS As String = "Help Topics"
    Public LANG_LICENSE_INFORMATION As String = "License Information"
    Public LANG_VIDEO_TOUR As String = "Video Tour"
    Public LANG_HOME_PAGE As String = "Home Page"
    Public LANG_CHECK_UPDATES As String = "Check Updates"
    Public LANG_ABOUT As String = "About"

    'frmFolders
    Public LANG_TRAIL_EXTENDED As String = "The trial of this product is successfully extended to 15 more days"
    Public LANG_LICENSE_APPLIED_SUCCESSFULLY As String = "License succesfully applied for all users of this product"
    Public LANG_FOLDER As String = "Folder"
    Public LANG_ACTIVE As String = "Active"
    ''' <summary>
    ''' The literal token [X] sits inside single quotes in the default. The module does not fill it
    ''' in, so the quotes and token pass through unchanged.
    ''' </summary>
    Public LANG_FOLDER_ALREADY_MONITORED As String = "The Folder '[X]' is already monitored!"
    ''' <summary>
    ''' The three string pieces are concatenated at initialization, and the text includes a literal
    ''' [X] token. The loaded entry replaces the whole concatenated sentence.
    ''' </summary>
    Public LANG_LICENSE_DESC As String = "This product can be evaluated for [X] days before " & _
    "you decide if the application meets your requirements. To use the application further, " & _
    "you need a valid license."
    ''' <summary>
    ''' The literal token [X] is kept verbatim both here and in any loaded translation.
    ''' </summary>
    Public LANG_DAYS_LEFT As String = "You have [X] days left to evaluate the product."
    Public LANG_REGISTER As String = "Register"
    Public LANG_REGISTERED_EMAIL As String = "Registered Email"
    ''' <summary>
    ''' The lookup key uses exactly the spelling of this field name. Keeping the two identical is
    ''' what lets LoadLanguages find the entry.
    ''' </summary>
    Public LANG_REGISTREATION_KEY As String = "Registration Key"
    Public LANG_ACTIVATE As String = "Activate"
    Public LANG_PURCHASE_LICENSE As String = "Purchase a License"
    Public LANG_LICENSE_NOTE As String = _
    "NOTE: Registration requires a live connection to our server!"
    Public LANG_LICENSE_ENTER_AGAIN As String = "Registered Email and license key are required fields!"
    Public LANG_LICENSE_INVALID As String = "Invalid License Information!"
    Public LANG_LICENSE_FAILED_POSSIBLE_REASON As String = _
    "Possible Reason: Please check your internet connection!"
    Public LANG_CHOOSE_A_LANGUAGE As String = "Choose a language"

    'errHandling.vb
    Public CONST_EXCEPTION_DESCRIPTION_2 As String = "The information contained in this report " & _
    "is taken from this application for quality control only, not for marketing purposes or " & _
    "for monitoring individual users or machines. You can opt to view the detail of the report " & _
    "by clicking 'View Report' button."
    Public CONST_EXCEPTION_LEARN As String = "To learn more about the error reporting,"
    Public CONST_SEND_DIRECTLY As String = "Send directly"
    Public CONST_OPEN_EMAIL As String = "Open Email"
    ''' <summary>
    ''' This text is reloaded from the key CONST_TEMPORARY_LICENSE_ALREADY_USED even though it sits
    ''' after the error-report texts. It keeps the same relative position in LoadLanguages.
    ''' </summary>
    Public CONST_TEMPORARY_LICENSE_ALREADY_USED As String = _
    "Sorry, the temporary license has already been used!"
    'mlicense.vb

    Public LNGUNREG As String = "Unregistered version!"

    ''' <summary>
    ''' LNGTRIALENDED and LNGUNREG above use a different prefix from the rest. Their lookup keys
    ''' still equal their names exactly, so the same one-key-per-field rule applies.
    ''' </summary>
    Public LNGTRIALENDED As String = "The trial period is over! You need to register to use this application further!"

    ''' <summary>
    ''' The key carries this exact spelling, and LoadLanguages assigns the field from it with no
    ''' numeric label of its own.
    ''' </summary>
    Public CONST_ATTENDTION_NEEDED As String = "Attention Needed!"
    ''' <summary>
    ''' CONST_EXIT and LANG_EXIT share the default Exit but are separate keys. Translating one
    ''' leaves the other as whatever its own entry holds.
    ''' </summary>
    Public CONST_EXIT As String = "Exit"

    'luicommands.vb
    Public LANG_RESET As String = "Reset"
    Public LANG_BROWSE As String = "Browse"
    Public LANG_PLEASE_WAIT_PROCESSING As String = "Please wait... processing request"
    Public LANG_RETRIEVE As String = "Retrieve"

    Public LANG_CONTINUE As String = "Continue"
    Public LANG_CANCEL As String = "Cancel"
    ''' <summary>
    ''' LANG_PLEASE_WAIT, LANG_PLEASE_WAIT_PROCESSING and the other waiting messages are independent
    ''' keys. Each reload replaces only its own field.
    ''' </summary>
    Public LANG_PLEASE_WAIT As String = "Please wait...."
    Public LANG_DESCRIPTION As String = "Description"
    Public LANG_CREATE As String = "Create"
    Public LANG_TITLE As String = "Title"
    Public LANG_OPTIONAL As String = "Optional"
    Public LANG_OK As String = "OK"


    'InputBox.vb
    Public LANG_FrameNewFolder As String = "Specify a new folder to monitor for Automatic Export"


    ''' <summary>
    ''' This is the last field assigned in LoadLanguages. It only changes if every lookup before it
    ''' succeeded without raising an error.
    ''' </summary>
    Public LANG_MAILBOX As String = "Mailbox"


    ''' <summary>
    ''' Switches the whole phrase set to language LangIndex. subReadPhrases(LangIndex) is called
    ''' first, and every statement after it reads objPhrases, so the call must stay at the top. Each
    ''' statement then fetches objPhrases by a key equal to its target field's name and stores
    ''' .LangPhrase, for example LANG_OK = objPhrases("LANG_OK").LangPhrase. The assignments follow
    ''' the same order as the declarations above. LangIndex defaults to 1 and is passed on
    ''' untouched. Calling the routine again reassigns the same fields.
    ''' </summary>
    Public Sub LoadLanguages(Optional ByVal LangIndex As Int32 = 1)

10:     On Error GoTo L1

20:     subReadPhrases(LangIndex)

        'Outlook Export Phrases
30:     LANG_OUTLOOK_FOLDER = objPhrases("LANG_OUTLOOK_FOLDER").LangPhrase

40:     LANG_EXPORT_SETTINGS = objPhrases("LANG_EXPORT_SETTINGS").LangPhrase

50:     LANG_SELECTED_FOLDER_MAILBOX = objPhrases( _
        "LANG_SELECTED_FOLDER_MAILBOX").LangPhrase

60:     LANG_DESTINATION_FOLDER = objPhrases("LANG_DESTINATION_FOLDER").LangPhrase

70:     LANG_OVERWRITE_EXISTING_DOC = objPhrases( _
        "LANG_OVERWRITE_EXISTING_DOC").LangPhrase

80:     LANG_FIRST_PART_NAME = objPhrases("LANG_FIRST_PART_NAME").LangPhrase

90:     LANG_SEPARATOR = objPhrases("LANG_SEPARATOR").LangPhrase

100:    LANG_SECOND_PART_NAME = objPhrases("LANG_SECOND_PART_NAME").LangPhrase


110:    LANG_DOCUMENT_NAME = objPhrases("LANG_DOCUMENT_NAME").LangPhrase


120:    LANG_MAINTAIN_SINGLE_PDF_FILE = objPhrases( _
        "LANG_MAINTAIN_SINGLE_PDF_FILE").LangPhrase


130:    LANG_SPECIFY_NAME_FOR_SINGLE_PDF = objPhrases( _
        "LANG_SPECIFY_NAME_FOR_SINGLE_PDF").LangPhrase


140:    LANG_USE_FOLDER_NAME = objPhrases("LANG_USE_FOLDER_NAME").LangPhrase


150:    LANG_CONFIRM_TO_ADD_FOLDER = objPhrases( _
        "LANG_CONFIRM_TO_ADD_FOLDER").LangPhrase

160:    LANG_AUTOMATIC_EXPORT = objPhrases("LANG_AUTOMATIC_EXPORT").LangPhrase

170:    LANG_DOCUMENT_FORMAT = objPhrases("LANG_DOCUMENT_FORMAT").LangPhrase

180:    LANG_AUTOMATIC_EMBED = objPhrases("LANG_AUTOMATIC_EMBED").LangPhrase

190:    LANG_SPECIFY_FOLDER_FOR_AUTO_EMBED = objPhrases( _
        "LANG_SPECIFY_FOLDER_FOR_AUTO_EMBED").LangPhrase

200:    LANG_BATCH_EXPORT = objPhrases("LANG_BATCH_EXPORT").LangPhrase

210:    LANG_SPECIFY_FOLDER_TO_SAVE_DOCS = _
        objPhrases("LANG_SPECIFY_FOLDER_TO_SAVE_DOCS").LangPhrase

220:    LANG_NAMING_SCHEME = objPhrases("LANG_NAMING_SCHEME").LangPhrase

230:    LANG_GENERIC_NAME = objPhrases("LANG_GENERIC_NAME").LangPhrase

240:    LANG_USE_OUTLOOK_METADATA = objPhrases( _
        "LANG_USE_OUTLOOK_METADATA").LangPhrase

250:    LANG_THIRD_PART_NAME = objPhrases("LANG_THIRD_PART_NAME").LangPhrase

260:    LANG_BATCH_INFO_STICKY = objPhrases("LANG_BATCH_INFO_STICKY").LangPhrase

270:    LANG_PROCESS_CONTINUE = objPhrases("LANG_PROCESS_CONTINUE").LangPhrase

280:    LANG_NEW_FOLDERS_FOR_AUTO_DOC = _
        objPhrases("LANG_NEW_FOLDERS_FOR_AUTO_DOC").LangPhrase

290:    LANG_PROCESS_ITEMS_IN_FOLDER = _
        objPhrases("LANG_PROCESS_ITEMS_IN_FOLDER").LangPhrase

300:    LANG_NEW_FOLDERS_FOR_AUTO_DOC2 = _
        objPhrases("LANG_NEW_FOLDERS_FOR_AUTO_DOC2").LangPhrase

        'Generic Phrases

310:    LANG_ATTACHMENTS_TO_PDF = objPhrases("LANG_ATTACHMENTS_TO_PDF").LangPhrase

320:    LANG_FILE_NAMING = objPhrases("LANG_FILE_NAMING").LangPhrase

330:    LANG_AUTOMATION = objPhrases("LANG_AUTOMATION").LangPhrase

340:    LANG_OTHERS = objPhrases("LANG_OTHERS").LangPhrase

350:    LANG_EXPORT_ATTACHMENTS_TO_PDF = objPhrases( _
        "LANG_EXPORT_ATTACHMENTS_TO_PDF").LangPhrase


360:    LANG_OUTPUT_SETTINGS = objPhrases("LANG_OUTPUT_SETTINGS").LangPhrase

370:    LANG_EMBED_PDF = objPhrases("LANG_EMBED_PDF").LangPhrase

380:    LANG_OUTPUT_INDIVIDUAL_PDF = objPhrases( _
        "LANG_OUTPUT_INDIVIDUAL_PDF").LangPhrase


390:    LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF = _
        objPhrases("LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF").LangPhrase

400:    LANG_MERGE_ALL_EMAIL_PDF = objPhrases("LANG_MERGE_ALL_EMAIL_PDF").LangPhrase

410:    LANG_PUT_EMAIL_AT_THE_END_PDF = _
        objPhrases("LANG_PUT_EMAIL_AT_THE_END_PDF").LangPhrase


420:    LANG_OUTPUT_TO_SUBFOLDER = objPhrases("LANG_OUTPUT_TO_SUBFOLDER").LangPhrase

430:    LANG_EXCLUDE_ATTACHMENTS_WHEN_FORWARDING = _
        objPhrases("LANG_EXCLUDE_ATTACHMENTS_WHEN_FORWARDING").LangPhrase

440:    LANG_IGNORE_STYLES = objPhrases("LANG_IGNORE_STYLES").LangPhrase

450:    LANG_EXTENSIONS_ALLOWED = objPhrases("LANG_EXTENSIONS_ALLOWED").LangPhrase


460:    LANG_EMBED_PDF_VERSION_EMAIL = objPhrases( _
        "LANG_EMBED_PDF_VERSION_EMAIL").LangPhrase


470:    LANG_EMBED_PDF_INFO = objPhrases("LANG_EMBED_PDF_INFO").LangPhrase

480:    LANG_CONVERT_SEPARATE_PDF_EMBED = _
        objPhrases("LANG_CONVERT_SEPARATE_PDF_EMBED").LangPhrase

490:    LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED = _
        objPhrases("LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED").LangPhrase

500:    LANG_CONVERT_MERGED_ALL_PDF_EMBED = _
        objPhrases("LANG_CONVERT_MERGED_ALL_PDF_EMBED").LangPhrase

510:    LANG_FLAG_EMAIL = objPhrases("LANG_FLAG_EMAIL").LangPhrase

520:    LANG_COMPLETED = objPhrases("LANG_COMPLETED").LangPhrase

530:    LANG_MARKED = objPhrases("LANG_MARKED").LangPhrase

540:    LANG_MAIL = objPhrases("LANG_MAIL").LangPhrase

550:    LANG_APPOINTMENT = objPhrases("LANG_APPOINTMENT").LangPhrase

560:    LANG_TASK = objPhrases("LANG_TASK").LangPhrase

570:    LANG_DATE_FORMAT_TO_USE = objPhrases("LANG_DATE_FORMAT_TO_USE").LangPhrase

580:    LANG_FLAG_AUTO_PROCESSED_ITEMS_AS = _
        objPhrases("LANG_FLAG_AUTO_PROCESSED_ITEMS_AS").LangPhrase


590:    LANG_DISABLE_TOOLBARS_IN = objPhrases("LANG_DISABLE_TOOLBARS_IN").LangPhrase

600:    LANG_PDF_OPTIMIZATION = objPhrases("LANG_PDF_OPTIMIZATION").LangPhrase

610:    LANG_OPTIMIZE_QUALITY = objPhrases("LANG_OPTIMIZE_QUALITY").LangPhrase

620:    LANG_OPTIMIZE_PUBLISHING = objPhrases( _
        "LANG_OPTIMIZE_PUBLISHING").LangPhrase


630:    LANG_LARGER_FILE_SIZE = objPhrases("LANG_LARGER_FILE_SIZE").LangPhrase

640:    LANG_SMALLER_FILE_SIZE = objPhrases("LANG_SMALLER_FILE_SIZE").LangPhrase

650:    LANG_WHEN_APPENDING_TO_EXISTING_PDF = _
        objPhrases("LANG_WHEN_APPENDING_TO_EXISTING_PDF").LangPhrase


660:    LANG_OUTPUT_EXISTING_PDF = objPhrases( _
        "LANG_OUTPUT_EXISTING_PDF").LangPhrase


670:    LANG_OUTPUT_NEW_FILE = objPhrases("LANG_OUTPUT_NEW_FILE").LangPhrase

680:    LANG_ATTACHMENTS_OUTPUT = objPhrases("LANG_ATTACHMENTS_OUTPUT").LangPhrase

690:    LANG_OUTPUT_ATTACHMENTS_TO_SUBFOLDER = _
        objPhrases("LANG_OUTPUT_ATTACHMENTS_TO_SUBFOLDER").LangPhrase


700:    LANG_INLINE_IMAGES = objPhrases("LANG_INLINE_IMAGES").LangPhrase

710:    LANG_EXCLUDE_HIDDEN_ATTACHMENTS = _
        objPhrases("LANG_EXCLUDE_HIDDEN_ATTACHMENTS").LangPhrase

720:    LANG_EXCLUDE_ATTACHMNETS_OUTPUT_AUTO = _
        objPhrases("LANG_EXCLUDE_ATTACHMNETS_OUTPUT_AUTO").LangPhrase


730:    LANG_PAGE_SETUP = objPhrases("LANG_PAGE_SETUP").LangPhrase

740:    LANG_PAPER_SIZE = objPhrases("LANG_PAPER_SIZE").LangPhrase

750:    LANG_ORIENTATION = objPhrases("LANG_ORIENTATION").LangPhrase

760:    LANG_CONFIRM = objPhrases("LANG_CONFIRM").LangPhrase

770:    LANG_LIMIT_REACHED = objPhrases("LANG_LIMIT_REACHED").LangPhrase

780:    LANG_PDF_VERSION_EMBEDED_SUCCESS = _
        objPhrases("LANG_PDF_VERSION_EMBEDED_SUCCESS").LangPhrase

790:    LANG_DOCUMENT_GENERATED_SUCCESS = _
        objPhrases("LANG_DOCUMENT_GENERATED_SUCCESS").LangPhrase

800:    LANG_PLEASE_WAIT_EMBEDDING = _
        objPhrases("LANG_PLEASE_WAIT_EMBEDDING").LangPhrase

810:    LANG_PLEASE_WAIT_REQUEST_PROCESSING = _
        objPhrases("LANG_PLEASE_WAIT_REQUEST_PROCESSING").LangPhrase

820:    LANG_PLEASE_WAIT_MERGING = _
        objPhrases("LANG_PLEASE_WAIT_MERGING").LangPhrase

830:    LANG_PDF_GENERATED_SUCCESSFULLY_AT = _
        objPhrases("LANG_PDF_GENERATED_SUCCESSFULLY_AT").LangPhrase

840:    LANG_CLICK_UPDATE_INFO = objPhrases("LANG_CLICK_UPDATE_INFO").LangPhrase

850:    LANG_UPDATE_CHANGES = objPhrases("LANG_UPDATE_CHANGES").LangPhrase

860:    LANG_CHOOSE_VALID_FOLDER = objPhrases("LANG_CHOOSE_VALID_FOLDER").LangPhrase

870:    LANG_ENTER_A_FILE_NAME = objPhrases("LANG_ENTER_A_FILE_NAME").LangPhrase

880:    LANG_CHOOSE_ATLEAST_ONE_NAMING_SCHEME = _
        objPhrases("LANG_CHOOSE_ATLEAST_ONE_NAMING_SCHEME").LangPhrase


890:    LANG_CHOOSE_FOLDER_TO_STORE = _
        objPhrases("LANG_CHOOSE_FOLDER_TO_STORE").LangPhrase

900:    LANG_INPUT_GENERIC_NAME_INFO = _
        objPhrases("LANG_INPUT_GENERIC_NAME_INFO").LangPhrase

910:    LANG_CHOOSE_OPTION_TO_CONTINUE = _
        objPhrases("LANG_CHOOSE_OPTION_TO_CONTINUE").LangPhrase

920:    LANG_SUCCESS_PROCESS = objPhrases("LANG_SUCCESS_PROCESS").LangPhrase

930:    LANG_APPEND_TO_EXISTING_PDF = _
        objPhrases("LANG_APPEND_TO_EXISTING_PDF").LangPhrase


940:    LANG_EMBED_PDF_VERSION = objPhrases("LANG_EMBED_PDF_VERSION").LangPhrase

950:    LANG_EXPORT_AS_PDF = objPhrases("LANG_EXPORT_AS_PDF").LangPhrase

960:    LANG_FORWARD_AS_PDF = objPhrases("LANG_FORWARD_AS_PDF").LangPhrase

970:    LANG_EXPORT_AS = objPhrases("LANG_EXPORT_AS").LangPhrase

980:    LANG_FORWARD_AS = objPhrases("LANG_FORWARD_AS").LangPhrase

990:    LANG_NAME = objPhrases("LANG_NAME").LangPhrase

1000:   LANG_PREFIX = objPhrases("LANG_PREFIX").LangPhrase

1010:   LANG_SUFFIX = objPhrases("LANG_SUFFIX").LangPhrase

1020:   LANG_EXCLUDE_ZIP = objPhrases("LANG_EXCLUDE_ZIP").LangPhrase

1030:   LANG_EXCLUDE_MSG = objPhrases("LANG_EXCLUDE_MSG").LangPhrase

1040:   LANG_EXCLUDE_EML = objPhrases("LANG_EXCLUDE_EML").LangPhrase

        ' This assignment and the three that follow have no numeric label. Erl reports the most
        ' recent label reached, so a failure in any of them is reported to the handler with 1040,
        ' the label of the LANG_EXCLUDE_EML assignment.
        CONST_NEW_VERSION_AVAILABLE = objPhrases("CONST_NEW_VERSION_AVAILABLE").LangPhrase

        ' A Const could not be the target of an assignment, which is why every CONST_ name
        ' reloaded here must be declared as a plain field.
        CONST_NO_INTERNET_CONNECTION_AVAILABLE = _
        objPhrases("CONST_NO_INTERNET_CONNECTION_AVAILABLE").LangPhrase

        ' The loaded text for this key replaces the [BUILD] default. Any placeholder the
        ' translation uses is stored exactly as supplied.
        CONST_NO_NEW_VERSION_AVAILABLE = _
        objPhrases("CONST_NO_NEW_VERSION_AVAILABLE").LangPhrase

        CONST_CHECK_FOR_NEW_VERSION = _
        objPhrases("CONST_CHECK_FOR_NEW_VERSION").LangPhrase


1050:   LANG_PORTRAIT = objPhrases("LANG_PORTRAIT").LangPhrase

1060:   LANG_LANDSCAPE = objPhrases("LANG_LANDSCAPE").LangPhrase

1070:   LANG_EXPORT_TO_FILE = objPhrases("LANG_EXPORT_TO_FILE").LangPhrase

1080:   LANG_MERGE_TO_SINGLE = objPhrases("LANG_MERGE_TO_SINGLE").LangPhrase

1090:   LANG_ATTACH_AND_FORWARD = objPhrases("LANG_ATTACH_AND_FORWARD").LangPhrase

1100:   LANG_APPEND_EMBED_PDF = objPhrases("LANG_APPEND_EMBED_PDF").LangPhrase

1110:   LANG_APPEND_ITEMS_TO_PDF = objPhrases("LANG_APPEND_ITEMS_TO_PDF").LangPhrase

1120:   LANG_EMBED_ATTACHMENTS_TO_ITEMS = _
        objPhrases("LANG_EMBED_ATTACHMENTS_TO_ITEMS").LangPhrase


1130:   LANG_AUTO_EXPORT_PDF = objPhrases("LANG_AUTO_EXPORT_PDF").LangPhrase


1140:   LANG_AUTO_EMBED_PDF = objPhrases("LANG_AUTO_EMBED_PDF").LangPhrase


1150:   LANG_PURCHASE_NOW = objPhrases("LANG_PURCHASE_NOW").LangPhrase

1160:   LANG_PROCESS = objPhrases("LANG_PROCESS").LangPhrase

1170:   LANG_OVERWRITE_CONFIRMATION = objPhrases("LANG_OVERWRITE_CONFIRMATION").LangPhrase

1180:   LANG_AUTO_CHECK_NEW_VERSION_FROM_WWW = _
        objPhrases("LANG_AUTO_CHECK_NEW_VERSION_FROM_WWW").LangPhrase


1190:   LANG_CONTEXT_MENU_ON_TOP = objPhrases("LANG_CONTEXT_MENU_ON_TOP").LangPhrase

1200:   LANG_AS_PDF_PAGES = objPhrases("LANG_AS_PDF_PAGES").LangPhrase

1210:   LANG_AS_ATTACHMENT_PDF_FILE = _
        objPhrases("LANG_AS_ATTACHMENT_PDF_FILE").LangPhrase


1220:   LANG_AS_ATTACHMENT_MSG_FILE = _
        objPhrases("LANG_AS_ATTACHMENT_MSG_FILE").LangPhrase


1230:   LANG_AS_ORIGINAL_ATTACHMENTS = objPhrases( _
        "LANG_AS_ORIGINAL_ATTACHMENTS").LangPhrase


1240:   LANG_SAVE_AS_PDF_PORTFOLIO = _
        objPhrases("LANG_SAVE_AS_PDF_PORTFOLIO").LangPhrase


1250:   LANG_FORWARD_AS_PDF_PORTFOLIO = _
        objPhrases("LANG_FORWARD_AS_PDF_PORTFOLIO").LangPhrase


1260:   LANG_FORWARD_AS_SEPARATE_PDFS = _
        objPhrases("LANG_FORWARD_AS_SEPARATE_PDFS").LangPhrase


1270:   LANG_ADD = objPhrases("LANG_ADD").LangPhrase

1280:   LANG_SELECT_A_MAILBOX = objPhrases("LANG_SELECT_A_MAILBOX").LangPhrase

1290:   LANG_NONE = objPhrases("LANG_NONE").LangPhrase

        ' These seven unlabeled assignments follow the label 1290. An error in any of them reaches
        ' subGlobalErrorHandler with Erl equal to 1290, the LANG_NONE assignment.
        CONST_INVALID_FOLDER = objPhrases("CONST_INVALID_FOLDER").LangPhrase

        CONST_DIALOG_SELECT_MAILBOX = _
        objPhrases("CONST_DIALOG_SELECT_MAILBOX").LangPhrase


        ' The key CONST_OUTLOOK2003_NEEDED decides which entry is read. The default wording
        ' declared above is discarded once this succeeds.
        CONST_OUTLOOK2003_NEEDED = _
        objPhrases("CONST_OUTLOOK2003_NEEDED").LangPhrase


        CONST_ERROR_RUNNING_EXE = objPhrases("CONST_ERROR_RUNNING_EXE").LangPhrase

        CONST_VIEW_REPORT = objPhrases("CONST_VIEW_REPORT").LangPhrase

        CONST_HIDE_REPORT = objPhrases("CONST_HIDE_REPORT").LangPhrase

        ' The joined default from the declaration is replaced by one string from the entry. The
        ' loaded text need not keep the three-part structure.
        CONST_EXCEPTION_DESCRIPTION = _
        objPhrases("CONST_EXCEPTION_DESCRIPTION").LangPhrase


        'mOptions.vb
1300:   LANG_gbUIPlacementDesc = objPhrases("LANG_gbUIPlacementDesc").LangPhrase

1310:   LANG_lblExplorerWindow = objPhrases("LANG_lblExplorerWindow").LangPhrase

1320:   LANG_FIRST_PLACEMENT = objPhrases("LANG_FIRST_PLACEMENT").LangPhrase

1330:   LANG_LAST_PLACEMENT = objPhrases("LANG_LAST_PLACEMENT").LangPhrase

1340:   LANG_chkDedicatedRibbonTabExplorer = _
        objPhrases("LANG_chkDedicatedRibbonTabExplorer").LangPhrase


1350:   LANG_lblnspectorWindow = objPhrases("LANG_lblnspectorWindow").LangPhrase

1360:   LANG_chkDedicatedRibbonTabInspector = _
        objPhrases("LANG_chkDedicatedRibbonTabInspector").LangPhrase


1370:   LANG_lblRibbonRestartRequired = _
        objPhrases("LANG_lblRibbonRestartRequired").LangPhrase


1380:   LANG_CHOOSE = objPhrases("LANG_CHOOSE").LangPhrase

1390:   LANG_SAVE = objPhrases("LANG_SAVE").LangPhrase

1400:   LANG_GENERAL = objPhrases("LANG_GENERAL").LangPhrase

1410:   LANG_USER_INTERFACE = objPhrases("LANG_USER_INTERFACE").LangPhrase

1420:   LANG_optNothing = objPhrases("LANG_optNothing").LangPhrase

1430:   LANG_PROCEED = objPhrases("LANG_PROCEED").LangPhrase

1440:   LANG_WHAT_DO_YOU_WANT_TO_DO = objPhrases("LANG_WHAT_DO_YOU_WANT_TO_DO").LangPhrase

1450:   LANG_SELECT_FOLDER = objPhrases("LANG_SELECT_FOLDER").LangPhrase

1460:   LANG_lblSelectedMailbox = objPhrases("LANG_lblSelectedMailbox").LangPhrase

1470:   LANG_CONFIRM_AND_ADD = objPhrases("LANG_CONFIRM_AND_ADD").LangPhrase

1480:   LANG_lblMonitoredFoldersList = objPhrases("LANG_lblMonitoredFoldersList").LangPhrase

1490:   LANG_REMOVE = objPhrases("LANG_REMOVE").LangPhrase

1500:   LANG_EXIT = objPhrases("LANG_EXIT").LangPhrase

1510:   LANG_AUTO_UPGRADE = objPhrases("LANG_AUTO_UPGRADE").LangPhrase

1520:   LANG_LOAD = objPhrases("LANG_LOAD").LangPhrase

1530:   LANG_CLEAR = objPhrases("LANG_CLEAR").LangPhrase


        'frmMain
1540:   LANG_HELP = objPhrases("LANG_HELP").LangPhrase

1550:   LANG_HELP_TOPICS = objPhrases("LANG_HELP_TOPICS").LangPhrase

1560:   LANG_LICENSE_INFORMATION = objPhrases("LANG_LICENSE_INFORMATION").LangPhrase

1570:   LANG_VIDEO_TOUR = objPhrases("LANG_VIDEO_TOUR").LangPhrase

1580:   LANG_HOME_PAGE = objPhrases("LANG_HOME_PAGE").LangPhrase

1590:   LANG_CHECK_UPDATES = objPhrases("LANG_CHECK_UPDATES").LangPhrase

1600:   LANG_ABOUT = objPhrases("LANG_ABOUT").LangPhrase

        'frmFolders
1610:   LANG_TRAIL_EXTENDED = objPhrases("LANG_TRAIL_EXTENDED").LangPhrase

1620:   LANG_LICENSE_APPLIED_SUCCESSFULLY = _
        objPhrases("LANG_LICENSE_APPLIED_SUCCESSFULLY").LangPhrase

1630:   LANG_FOLDER = objPhrases("LANG_FOLDER").LangPhrase

1640:   LANG_ACTIVE = objPhrases("LANG_ACTIVE").LangPhrase

1650:   LANG_FOLDER_ALREADY_MONITORED = _
        objPhrases("LANG_FOLDER_ALREADY_MONITORED").LangPhrase


1660:   LANG_LICENSE_DESC = objPhrases("LANG_LICENSE_DESC").LangPhrase

1670:   LANG_DAYS_LEFT = objPhrases("LANG_DAYS_LEFT").LangPhrase

1680:   LANG_REGISTER = objPhrases("LANG_REGISTER").LangPhrase

1690:   LANG_REGISTERED_EMAIL = objPhrases("LANG_REGISTERED_EMAIL").LangPhrase

1700:   LANG_REGISTREATION_KEY = objPhrases("LANG_REGISTREATION_KEY").LangPhrase

1710:   LANG_ACTIVATE = objPhrases("LANG_ACTIVATE").LangPhrase


1720:   LANG_PURCHASE_LICENSE = objPhrases("LANG_PURCHASE_LICENSE").LangPhrase


1730:   LANG_LICENSE_NOTE = objPhrases("LANG_LICENSE_NOTE").LangPhrase


1740:   LANG_LICENSE_ENTER_AGAIN = _
        objPhrases("LANG_LICENSE_ENTER_AGAIN").LangPhrase


1750:   LANG_LICENSE_INVALID = objPhrases("LANG_LICENSE_INVALID").LangPhrase


1760:   LANG_LICENSE_FAILED_POSSIBLE_REASON = _
        objPhrases("LANG_LICENSE_FAILED_POSSIBLE_REASON").LangPhrase


1770:   LANG_CHOOSE_A_LANGUAGE = objPhrases("LANG_CHOOSE_A_LANGUAGE").LangPhrase


        ' The error-report texts here have no numeric labels. A failure in any of the five is
        ' reported with Erl 1770, the label of LANG_CHOOSE_A_LANGUAGE.
        CONST_EXCEPTION_DESCRIPTION_2 = _
        objPhrases("CONST_EXCEPTION_DESCRIPTION_2").LangPhrase

        CONST_EXCEPTION_LEARN = objPhrases("CONST_EXCEPTION_LEARN").LangPhrase

        CONST_SEND_DIRECTLY = objPhrases("CONST_SEND_DIRECTLY").LangPhrase

        CONST_OPEN_EMAIL = objPhrases("CONST_OPEN_EMAIL").LangPhrase


        ' This is the last assignment in this unlabeled group. If it fails, LNGUNREG and every
        ' field after it keep their previous values.
        CONST_TEMPORARY_LICENSE_ALREADY_USED = _
        objPhrases("CONST_TEMPORARY_LICENSE_ALREADY_USED").LangPhrase


1780:   LNGUNREG = objPhrases("LNGUNREG").LangPhrase

1790:   LNGTRIALENDED = objPhrases("LNGTRIALENDED").LangPhrase

        ' These two unlabeled assignments follow label 1790. An error in either is reported with
        ' Erl 1790, the label of LNGTRIALENDED.
        CONST_ATTENDTION_NEEDED = objPhrases("CONST_ATTENDTION_NEEDED").LangPhrase

        ' CONST_EXIT is reloaded separately from LANG_EXIT, which was assigned earlier from its
        ' own key.
        CONST_EXIT = objPhrases("CONST_EXIT").LangPhrase

        'luicommands.vb

1800:   LANG_RESET = objPhrases("LANG_RESET").LangPhrase

1810:   LANG_BROWSE = objPhrases("LANG_BROWSE").LangPhrase

1820:   LANG_PLEASE_WAIT_PROCESSING = objPhrases( _
        "LANG_PLEASE_WAIT_PROCESSING").LangPhrase


1830:   LANG_RETRIEVE = objPhrases("LANG_RETRIEVE").LangPhrase


1840:   LANG_CONTINUE = objPhrases("LANG_CONTINUE").LangPhrase


1850:   LANG_CANCEL = objPhrases("LANG_CANCEL").LangPhrase

1860:   LANG_PLEASE_WAIT = objPhrases("LANG_PLEASE_WAIT").LangPhrase

1870:   LANG_DESCRIPTION = objPhrases("LANG_DESCRIPTION").LangPhrase

1880:   LANG_CREATE = objPhrases("LANG_CREATE").LangPhrase

1890:   LANG_TITLE = objPhrases("LANG_TITLE").LangPhrase
1900:   LANG_OPTIONAL = objPhrases("LANG_OPTIONAL").LangPhrase
1910:   LANG_OK = objPhrases("LANG_OK").LangPhrase

        'InputBox.vb
1920:   LANG_FrameNewFolder = objPhrases("LANG_FrameNewFolder").LangPhrase

1930:   LANG_MAILBOX = objPhrases("LANG_MAILBOX").LangPhrase

' Normal completion falls through into this label after the last assignment. Exit Sub then leaves
' before the handler code under L1 can run.
L0:
1940:   Exit Sub

' This is reached only through On Error GoTo L1. It passes Err.Description, Err.Number, Erl and
' the procedure name to subGlobalErrorHandler. Resume L0 then clears the error and leaves through
' Exit Sub, so the failing assignment is not retried and none after it runs. Fields assigned
' before the error hold the new language, and the rest keep whatever they held before the call.
L1:
1950:   subGlobalErrorHandler(Err.Description, Err.Number, Erl, "LoadLanguages")

1960:   Resume L0

    End Sub


End Module
