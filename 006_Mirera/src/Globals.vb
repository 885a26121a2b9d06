Module Globals

    Public AppName As String = "Clear Estimates"
    Public VersionNumber As String = "2.0.000."

    Public Const InDebugMode As Boolean = False

    Public DBHandle As DBManager
    Public Database As DatabaseWrap
    Public Config As ConfigManager
    Public DefaultConfig As ConfigManager
    ''' <summary>
    ''' Stays True until InitGlobals runs, so code can tell it is not running in the live
    ''' application.
    ''' </summary>
    Public IsDesignMode As Boolean = True

    Public Sub InitGlobals()

        ' Created first, because DatabaseWrap tables and DBAction reach the database through this
        ' handle.
        DBHandle = New DBManager
        Database = New DatabaseWrap(False)
        IsDesignMode = False

        ' A fixed en-US culture keeps number, money and date formatting the same whatever the
        ' machine's regional settings.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        Config = New ConfigManager(ToAbsolutePath("%Application Folder%Config.dat"))

        If Config("LastCustomer") IsNot Nothing Then
            CurrentState.CustomerId = CType(Config("LastCustomer"), Long)
            ' The last project is restored only when a last customer is stored.
            If Config("LastProject") IsNot Nothing Then
                CurrentState.ProjectId = CType(Config("LastProject"), Long)
            End If
        End If

    End Sub

End Module
