Namespace Global.Win32Mapi

    ''' <summary>
    ''' A MAPI session over the MAPI32 functions that MAPIVB32 declares: Logon opens it, AddRecip
    ''' adds a recipient, Send sends a plain text note to the recipients added, Logoff closes it.
    ''' Each call returns True when MAPI answers SUCCESS_SUCCESS.
    ''' </summary>
    Public Class Mapi
        Private Session As Integer
        Private ReadOnly Recipients As New System.Collections.Generic.List(Of MAPIVB32.MapiRecip)

        Public Function Logon(ByVal hwnd As IntPtr) As Boolean
            Return MAPIVB32.MAPILogon(hwnd.ToInt32(), "", "", MAPIVB32.MAPI_LOGON_UI + MAPIVB32.MAPI_NEW_SESSION, 0, Session) = MAPIVB32.SUCCESS_SUCCESS
        End Function

        ''' <summary>
        ''' Resolves the address by name, as MAPIVB32.SendMail does, and adds it as a To (or Cc)
        ''' recipient.
        ''' </summary>
        Public Function AddRecip(ByVal name As String, ByVal address As String, ByVal cc As Boolean) As Boolean
            Dim recip As New MAPIVB32.MapiRecip
            recip.Name = If(name, address)
            recip.RecipClass = If(cc, MAPIVB32.MAPI_CC, MAPIVB32.MAPI_TO)
            If MAPIVB32.MAPIResolveName(Session, 0, recip.Name, 0, 0, recip) <> MAPIVB32.SUCCESS_SUCCESS Then Return False
            Recipients.Add(recip)
            Return True
        End Function

        Public Function Send(ByVal subject As String, ByVal text As String) As Boolean
            Dim msg As New MAPIVB32.MAPIMessage
            Dim files(0) As MAPIVB32.MapiFile
            msg.Subject = subject
            msg.NoteText = text
            msg.RecipCount = Recipients.Count
            Return MAPIVB32.MAPISendMail(Session, 0, msg, Recipients.ToArray(), files, 0, 0) = MAPIVB32.SUCCESS_SUCCESS
        End Function

        Public Function Logoff() As Boolean
            Return MAPIVB32.MAPILogoff(Session, 0, 0, 0) = MAPIVB32.SUCCESS_SUCCESS
        End Function
    End Class

End Namespace
