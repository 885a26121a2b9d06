Module Globals
  Public Const InDebugMode As Boolean = False

  Public AppName As String = "Clear Estimates"
  Public VersionNumber As String = "1.0.100."
  ''' <summary>
  ''' Starts True and is cleared only by InitGlobals, so code that runs before initialization sees
  ''' design mode.
  ''' </summary>
  Public IsDesignMode As Boolean = True
  ''' <summary>
  ''' Created first in InitGlobals because the DatabaseWrap handles query through it.
  ''' </summary>
  Public DBHandle As DBManager
  Public Database As DatabaseWrap
  Public Config As ConfigManager
  Public DefaultConfig As ConfigManager
  Public Config_XmlQueriesFile As String

  Public Function InitGlobals() As Boolean
    DBHandle = New DBManager()
    Database = New DatabaseWrap()
    Dim result As Boolean

    IsDesignMode = False
   
    ' Fixes number and date conversion to en-US, including the CLng calls below, whatever the
    ' machine settings are.
    Application.CurrentCulture = New Globalization.CultureInfo("en-US")

    Config = New ConfigManager(ToAbsolutePath("%Application Folder%Config.dat"))

    If Not Config.Initiated Then
      result = False
    Else
      ' Without an XmlQueriesFile setting, the relative name query.xml is used as is. A configured
      ' path is made absolute first.
      If Configuration.ConfigurationSettings.AppSettings("XmlQueriesFile") Is Nothing Then
        Config_XmlQueriesFile = "query.xml"
      Else
        Config_XmlQueriesFile = ToAbsolutePath(Configuration.ConfigurationSettings.AppSettings("XmlQueriesFile"))
      End If

      ' If the queries file is missing, the error is reported, the path is cleared and False is
      ' returned.
      If Not System.IO.File.Exists(Config_XmlQueriesFile) Then
        CatchError("Path " & Config_XmlQueriesFile & " not found.", True)
        Config_XmlQueriesFile = ""
        result = False
      Else
        ' The project is restored only when a customer was saved. CLng throws if a stored value is
        ' not numeric.
        If Config("LastCustomer") IsNot Nothing Then
          CurrentState.CustomerId = CLng(Config("LastCustomer"))
          If Config("LastProject") IsNot Nothing Then
            CurrentState.ProjectId = CLng(Config("LastProject"))
          End If
        End If

        result = True
      End If

    End If

    Return result
  End Function

End Module
