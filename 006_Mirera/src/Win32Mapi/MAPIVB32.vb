Imports Mirera
Namespace Global.Win32Mapi
Public Class MAPIVB32
    ''' <summary>
    ''' Result codes returned by the MAPI32 calls below. SUCCESS_SUCCESS (0) is the only value the
    ''' methods in this class treat as success. Some codes have two names with the same value (1, 3
    ''' and 21), so a test against either name matches the same result.
    ''' </summary>
    Public Const SUCCESS_SUCCESS As Integer = 0
    Public Const MAPI_USER_ABORT As Integer = 1
    Public Const MAPI_E_USER_ABORT As Integer = 1
    Public Const MAPI_E_FAILURE As Integer = 2
    Public Const MAPI_E_LOGIN_FAILURE As Integer = 3
    Public Const MAPI_E_LOGON_FAILURE As Integer = 3
    Public Const MAPI_E_DISK_FULL As Integer = 4
    Public Const MAPI_E_INSUFFICIENT_MEMORY As Integer = 5
    Public Const MAPI_E_BLK_TOO_SMALL As Integer = 6
    Public Const MAPI_E_TOO_MANY_SESSIONS As Integer = 8
    Public Const MAPI_E_TOO_MANY_FILES As Integer = 9
    Public Const MAPI_E_TOO_MANY_RECIPIENTS As Integer = 10
    Public Const MAPI_E_ATTACHMENT_NOT_FOUND As Integer = 11
    Public Const MAPI_E_ATTACHMENT_OPEN_FAILURE As Integer = 12
    Public Const MAPI_E_ATTACHMENT_WRITE_FAILURE As Integer = 13
    Public Const MAPI_E_UNKNOWN_RECIPIENT As Integer = 14
    Public Const MAPI_E_BAD_RECIPTYPE As Integer = 15
    Public Const MAPI_E_NO_MESSAGES As Integer = 16
    Public Const MAPI_E_INVALID_MESSAGE As Integer = 17
    Public Const MAPI_E_TEXT_TOO_LARGE As Integer = 18
    Public Const MAPI_E_INVALID_SESSION As Integer = 19
    Public Const MAPI_E_TYPE_NOT_SUPPORTED As Integer = 20
    Public Const MAPI_E_AMBIGUOUS_RECIPIENT As Integer = 21
    Public Const MAPI_E_AMBIG_RECIP As Integer = 21
    Public Const MAPI_E_MESSAGE_IN_USE As Integer = 22
    Public Const MAPI_E_NETWORK_FAILURE As Integer = 23
    Public Const MAPI_E_INVALID_EDITFIELDS As Integer = 24
    Public Const MAPI_E_INVALID_RECIPS As Integer = 25
    Public Const MAPI_E_NOT_SUPPORTED As Integer = 26

    ''' <summary>
    ''' Recipient class values stored in MapiRecip.RecipClass. SendMail marks its single recipient
    ''' with MAPI_TO (1).
    ''' </summary>
    Public Const MAPI_ORIG As Integer = 0
    Public Const MAPI_TO As Integer = 1
    Public Const MAPI_CC As Integer = 2
    Public Const MAPI_BCC As Integer = 3

    ''' <summary>
    ''' Logon flags are distinct bits, so adding them equals Or-ing them. SendMail passes
    ''' MAPI_LOGON_UI + MAPI_NEW_SESSION = 1 + 2 = 3.
    ''' </summary>
    Public Const MAPI_LOGON_UI As Integer = 1
    Public Const MAPI_NEW_SESSION As Integer = 2
    Public Const MAPI_FORCE_DOWNLOAD As Integer = 4096

    Public Const MAPI_LOGOFF_SHARED As Integer = 1
    Public Const MAPI_LOGOFF_UI As Integer = 2

    Public Const MAPI_DIALOG As Integer = 8

    ''' <summary>
    ''' The read and find flags (32, 64, 128, 256, 512) are distinct powers of two, so any set of
    ''' them can be combined without one value overlapping another.
    ''' </summary>
    Public Const MAPI_UNREAD_ONLY As Integer = 32
    Public Const MAPI_GUARANTEE_FIFO As Integer = 256
    Public Const MAPI_ENVELOPE_ONLY As Integer = 64
    Public Const MAPI_PEEK As Integer = 128
    Public Const MAPI_BODY_AS_FILE As Integer = 512

    Public Const MAPI_SUPPRESS_ATTACH As Integer = 2048

    Public Const MAPI_AB_NOMODIFY As Integer = 1024

    Public Const MAPI_OLE As Integer = 1
    Public Const MAPI_OLE_STATIC As Integer = 2

    ''' <summary>
    ''' Bits for MAPIMessage.Flags. For example, MAPI_UNREAD + MAPI_SENT = 5 marks a message as both
    ''' unread and sent.
    ''' </summary>
    Public Const MAPI_UNREAD As Integer = 1
    Public Const MAPI_RECEIPT_REQUESTED As Integer = 2
    Public Const MAPI_SENT As Integer = 4

    ''' <summary>
    ''' RecipCount and FileCount give the number of entries in the recipient and file arrays passed
    ''' with the message. SendMail sets them to 1 and 0.
    ''' </summary>
    Public Structure MAPIMessage
        Dim Reserved As Integer
        Dim Subject As String
        Dim NoteText As String
        Dim MessageType As String
        Dim DateReceived As String
        Dim ConversationID As String
        Dim Flags As Int32
        Dim RecipCount As Int32
        Dim FileCount As Int32
    End Structure

    Public Structure MapiFile
        Dim Reserved As Int32
        Dim Flags As Int32
        Dim Position As Int32
        Dim PathName As String
        Dim FileName As String
        Dim FileType As String
    End Structure

    ''' <summary>
    ''' EIDSize gives the length of EntryID, and RecipClass holds one of MAPI_ORIG to MAPI_BCC.
    ''' </summary>
    Public Structure MapiRecip
        Dim Reserved As Int32
        Dim RecipClass As Int32
        Dim Name As String
        Dim Address As String
        Dim EIDSize As Int32
        Dim EntryID As String
    End Structure

    ''' <summary>
    ''' Entry points in MAPI32.DLL. Several are bound by Alias to BMAPI* exports, so the Visual
    ''' Basic name (for example MAPISendMail) can differ from the exported name (BMAPISendMail).
    ''' Declare statements are implicitly Shared.
    ''' </summary>
    Public Declare Function MAPILogon Lib "MAPI32.DLL" (ByVal UIParam As Integer, ByVal User As String, ByVal Password As String, ByVal Flags As Integer, ByVal Reserved As Integer, ByRef Session As Integer) As Integer
    Public Declare Function MAPILogoff Lib "MAPI32.DLL" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
    ''' <summary>
    ''' MAPIReadMail uses this call and the next as a pair. BMAPIReadMail yields the lMsg handle and
    ''' the recipient and file counts. BMAPIGetReadMail is then called with the same lMsg and arrays
    ''' sized from those counts.
    ''' </summary>
    Public Declare Function BMAPIReadMail Lib "MAPI32.DLL" Alias "BMAPIReadMail" (ByRef lMsg As Integer, ByRef nRecipients As Integer, ByRef nFiles As Integer, ByVal Session As Integer, ByVal UIParam As Integer, ByVal MessageID As String, ByVal Flag As Integer, ByVal Reserved As Integer) As Integer
    Public Declare Function BMAPIGetReadMail Lib "MAPI32.DLL" Alias "BMAPIGetReadMail" (ByVal lMsg As Integer, ByVal Message As MAPIMessage, ByVal Recip() As MapiRecip, ByVal File() As MapiFile, ByVal Originator As MapiRecip) As Integer
    Public Declare Function MAPIFindNext Lib "MAPI32.DLL" Alias "BMAPIFindNext" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal MsgType As String, ByVal SeedMsgID As String, ByVal Flag As Integer, ByVal Reserved As Integer, ByVal MsgID As String) As Integer
    Public Declare Function MAPISendDocuments Lib "MAPI32.DLL" (ByVal UIParam As Integer, ByVal DelimStr As String, ByVal FilePaths As String, ByVal FileNames As String, ByVal Reserved As Integer) As Integer
    Public Declare Function MAPIDeleteMail Lib "MAPI32.DLL" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal MsgID As String, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
    Public Declare Function MAPISendMail Lib "MAPI32.DLL" Alias "BMAPISendMail" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal Message As MAPIMessage, ByVal Recipient() As MapiRecip, ByVal File() As MapiFile, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
    Public Declare Function MAPISaveMail Lib "MAPI32.DLL" Alias "BMAPISaveMail" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal Message As MAPIMessage, ByVal Recipient() As MapiRecip, ByVal File() As MapiFile, ByVal Flags As Integer, ByVal Reserved As Integer, ByVal MsgID As String) As Integer
    ''' <summary>
    ''' MAPIAddress uses this call and the next as a pair in the same way. The lInfo handle from
    ''' BMAPIAddress is passed on to BMAPIGetAddress together with the returned count.
    ''' </summary>
    Public Declare Function BMAPIAddress Lib "MAPI32.DLL" Alias "BMAPIAddress" (ByRef lInfo As Integer, ByVal Session As Integer, ByVal UIParam As Integer, ByVal Caption As String, ByVal nEditFields As Integer, ByVal Label As String, ByRef nRecipients As Integer, ByVal Recip() As MapiRecip, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
    Public Declare Function BMAPIGetAddress Lib "MAPI32.DLL" Alias "BMAPIGetAddress" (ByVal lInfo As Integer, ByVal nRecipients As Integer, ByVal Recipients() As MapiRecip) As Integer
    Public Declare Function MAPIDetails Lib "MAPI32.DLL" Alias "BMAPIDetails" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal Recipient As MapiRecip, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
    Public Declare Function MAPIResolveName Lib "MAPI32.DLL" Alias "BMAPIResolveName" (ByVal Session As Integer, ByVal UIParam As Integer, ByVal UserName As String, ByVal Flags As Integer, ByVal Reserved As Integer, ByRef Recipient As MapiRecip) As Integer

    ''' <summary>
    ''' Assigns every field of MfIn to MfOut, one by one. It always returns 1, and callers store
    ''' that in copyRc without testing it.
    ''' </summary>
    Public Shared Function CopyFiles(ByVal MfIn As MapiFile, ByRef MfOut As MapiFile) As Integer
        MfOut.FileName = MfIn.FileName
        MfOut.PathName = MfIn.PathName
        MfOut.Reserved = MfIn.Reserved
        MfOut.Flags = MfIn.Flags
        MfOut.Position = MfIn.Position
        MfOut.FileType = MfIn.FileType
        Dim i As Integer = 1
        Return i
    End Function
    ''' <summary>
    ''' Assigns every field of MrIn to MrOut, one by one, and always returns 1.
    ''' </summary>
    Public Shared Function CopyRecipient(ByVal MrIn As MapiRecip, ByRef MrOut As MapiRecip) As Integer
        MrOut.Name = MrIn.Name
        MrOut.Address = MrIn.Address
        MrOut.EIDSize = MrIn.EIDSize
        MrOut.EntryID = MrIn.EntryID
        MrOut.Reserved = MrIn.Reserved
        MrOut.RecipClass = MrIn.RecipClass
        Dim i As Integer = 1
        Return i
    End Function
    ''' <summary>
    ''' Copies the first nRecipients entries of Recips into a new array and passes it to
    ''' BMAPIAddress. On success with a nonzero count, it fetches the resulting recipients with
    ''' BMAPIGetAddress and copies them back into a resized Recips. The return value is the rc of
    ''' the last native call made.
    ''' </summary>
    Public Shared Function MAPIAddress(ByVal Session As Integer, ByVal UIParam As Integer, ByVal Caption As String, ByVal nEditFields As Integer, ByVal Label As String, ByRef nRecipients As Integer, ByRef Recips() As MapiRecip, ByVal Flags As Integer, ByVal Reserved As Integer) As Integer
        Dim i, lInfo As Integer
        Dim copyRc As Integer
        Dim rc As Integer
        ' A Visual Basic upper bound is inclusive, so with nRecipients = 2 RecipsIn has three
        ' slots (0 to 2). The loop fills only slots 0 and 1.
        Dim RecipsIn(nRecipients) As MapiRecip
        For i = 0 To nRecipients - 1
            copyRc = CopyRecipient(Recips(i), RecipsIn(i))
        Next i
        ' nRecipients is replaced by lnRecips only after BMAPIAddress succeeds. On failure the
        ' input count is left as it was.
        Dim lnRecips As Integer = nRecipients
        rc = BMAPIAddress(lInfo, Session, UIParam, Caption, nEditFields, Label, lnRecips, RecipsIn, Flags, 0)
        If rc = SUCCESS_SUCCESS Then
            nRecipients = lnRecips
            ' With a count of 0 nothing more is called, and the method returns the success code
            ' from BMAPIAddress.
            If nRecipients > 0 Then
                ReDim RecipsIn(nRecipients - 1)
                ' rc now holds the result of BMAPIGetAddress, and that is what the caller
                ' receives. The copy into Recips below runs whatever this call returns.
                rc = BMAPIGetAddress(lInfo, nRecipients, RecipsIn)
                ' Copy recipients
                ReDim Recips(nRecipients - 1)
                For i = 0 To nRecipients - 1
                    copyRc = CopyRecipient(RecipsIn(i), Recips(i))
                Next i
            End If
        End If
        MAPIAddress = rc
    End Function
    ''' <summary>
    ''' Reads one message in two steps through BMAPIReadMail and BMAPIGetReadMail. It then copies
    ''' the returned recipients and files element by element into RecipsOut and FilesOut. The
    ''' UIParam argument is not forwarded; 0 is passed in its place.
    ''' </summary>
    Public Shared Function MAPIReadMail(ByVal Session As Integer, ByVal UIParam As Integer, ByVal MessageID As String, ByVal Flags As Integer, ByVal Reserved As Integer, ByRef Message As MAPIMessage, ByRef Orig As MapiRecip, ByRef RecipsOut() As MapiRecip, ByRef FilesOut() As MapiFile) As Integer

        Dim i, lMsg, nRecipients, nFiles As Integer
        Dim copyRc As Integer
        Dim rc As Integer = BMAPIReadMail(lMsg, nRecipients, nFiles, Session, 0, MessageID, Flags, Reserved)
        If rc = SUCCESS_SUCCESS Then
            ' Zero counts are raised to 1 so that each array below is declared with at least one
            ' slot. For example, nFiles = 0 gives FilesIn(0), which has a single element.
            If nRecipients = 0 Then nRecipients = 1
            If nFiles = 0 Then nFiles = 1
            Dim RecipsIn(nRecipients - 1) As MapiRecip
            Dim FilesIn(nFiles - 1) As MapiFile
            ' Message and Orig are passed straight through, and RecipsIn and FilesIn are sized
            ' from the counts adjusted above.
            rc = BMAPIGetReadMail(lMsg, Message, RecipsIn, FilesIn, Orig)
            ' Copy nFiles and nRecipients results to output parameters
            ReDim FilesOut(nFiles - 1)
            ReDim RecipsOut(nRecipients - 1)
            ' Copy recipients
            For i = 0 To nRecipients - 1
                copyRc = CopyRecipient(RecipsIn(i), RecipsOut(i))
            Next i
            ' Copy files
            For i = 0 To nFiles - 1
                copyRc = CopyFiles(FilesIn(i), FilesOut(i))
            Next i
        End If
        MAPIReadMail = rc
    End Function
    ''' <summary>
    ''' Sends a plain text note with no attachments to one address. It logs on, fills a
    ''' one-recipient message, resolves the address, sends and logs off. A failed logon returns
    ''' False at once; a failed resolve logs off and returns False.
    ''' </summary>
    Public Shared Function SendMail(ByVal Address As String, ByVal subject As String, ByVal text As String) As Boolean
        Dim rc As Integer
        Dim Msg As MAPIMessage
        Dim CopyOut(0) As MapiFile
        ' The array has two slots (0 and 1), but only index 0 is filled. Msg.RecipCount = 1 gives
        ' the count of entries to use.
        Dim MessageRecepient(1) As MapiRecip
        Dim Session As Integer
        ' The instance is used only to reach MAPILogon. Because Declare functions are Shared, this
        ' resolves to the same call as MAPIVB32.MAPILogon.
        Dim MapiMess As New MAPIVB32

        ' Flags 3 allow a logon dialog if one is needed and request a new session, not a shared
        ' one.
        rc = MapiMess.MAPILogon(0, "", "", MAPI_LOGON_UI + MAPI_NEW_SESSION, 0, Session)
        If rc <> SUCCESS_SUCCESS Then Return False

        Msg.Reserved = 0
        Msg.NoteText = text
        Msg.FileCount = 0
        Msg.RecipCount = 1
        Msg.Subject = subject

        Dim i As Integer = 0
        ' The caller's address string is given as the recipient's name, and MAPIResolveName looks
        ' that name up to fill in MessageRecepient(0).
        MessageRecepient(i).Name = Address
        MessageRecepient(i).RecipClass = MAPI_TO
        MessageRecepient(i).Reserved = 0
        rc = MAPIResolveName(Session, 0, MessageRecepient(0).Name, 0, 0, MessageRecepient(0))
        If rc <> SUCCESS_SUCCESS Then MAPILogoff(Session, 0, 0, 0) : Return False

        ' Flags 0 leave MAPI_DIALOG (8) unset, so no send dialog is requested. CopyOut is a
        ' one-element file array whose contents go unused, since FileCount is 0.
        rc = MAPISendMail(Session, 0, Msg, MessageRecepient, CopyOut, 0, 0)
        ' The result is assigned to the function name instead of returned, so the logoff below
        ' still runs. The value set here stands unless logoff fails, in which case False is
        ' returned.
        If rc = SUCCESS_SUCCESS Then
            SendMail = True
        Else
            SendMail = False
        End If

        rc = MAPILogoff(Session, 0, 0, 0)
        If rc <> SUCCESS_SUCCESS Then
            Return False
        End If
    End Function

End Class
End Namespace
