Imports System.Collections
Imports System.IO
Imports System.Resources

''' <summary>
''' Loads application settings from a .resources file whose "config" entry is a Hashtable,
''' serves them through the default Item property, and writes the whole table back with Save.
''' String values that pass the Item test are made absolute by Auxilary.ToAbsolutePath when read
''' and made relative by ToRelativePath when written.
''' </summary>
Public Class ConfigManager

    Private ConfHash As Hashtable
    Private ConfFile As String

    ''' <summary>
    ''' A missing file is reported through Debug.CatchError before the read is attempted.
    ''' </summary>
    Public Sub New(ByVal configFile As String)
        ConfFile = configFile
        If Not File.Exists(configFile) Then Debug.CatchError("Application config file not found!", True)
        ConfHash = HashFromResource(configFile)
    End Sub

    ''' <summary>
    ''' Returns Nothing for an absent key. The stored string is not replaced; only the returned
    ''' value is converted.
    ''' </summary>
    Default Public Property Item(ByVal key As String) As Object
        Get
            If Not ConfHash(key) Is Nothing Then
                Dim res As Object = ConfHash(key)
                If TypeOf res Is String AndAlso _
                        (CStr(res).IndexOf("file") > 0 Or CStr(res).IndexOf("folder")) Then
                    res = Auxilary.ToAbsolutePath(CStr(res))
                End If
                Return res
            End If
        End Get
        Set(ByVal Value As Object)

            If TypeOf Value Is String AndAlso _
                (CStr(Value).IndexOf("file") > 0 Or CStr(Value).IndexOf("folder")) Then
                Value = Auxilary.ToRelativePath(CStr(Value))
            End If

            ConfHash(key) = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the value of the last entry named "config" and returns Nothing if the file has
    ''' none.
    ''' </summary>
    Private Function HashFromResource(ByVal resFile As String) As Hashtable
        Dim reader As New ResourceReader(resFile)
        Dim myEnumerator As IDictionaryEnumerator
        Dim entry As DictionaryEntry

        Dim result As Hashtable

        myEnumerator = reader.GetEnumerator()
        Do While myEnumerator.MoveNext()
            entry = myEnumerator.Current
            If entry.Key = "config" Then
                result = CType(entry.Value, Hashtable)
            End If
        Loop

        reader.Close()
        Return result
    End Function

    ''' <summary>
    ''' Overwrites the file with a single "config" resource that holds the current table,
    ''' including nested tables changed through references returned by Item.
    ''' </summary>
    Public Sub Save()
        Dim writer As New ResourceWriter(ConfFile)
        writer.AddResource("config", ConfHash)
        writer.Close()
    End Sub
End Class
