''' <summary>
''' Loads a skin resource file into a tree of nested Hashtables up to four levels deep, splitting
''' each resource name on dashes and removing spaces from every key. Typed getters walk the same
''' path to read values back. InitFromResources loads the given file, or, when AutoDetectResolution
''' is set or the file is missing, tries each *.skin file in SkinFolder until one's General / Screen
''' Resolution entry equals the primary screen's "WidthxHeight", and records that file's name in
''' CurrentSkin. Each load clears the tree first, and GetObject returns Nothing until a load has set
''' IsSet.
''' </summary>
Public Class Skin

    Private Shared Scheme As New Hashtable
    Public Shared IsSet As Boolean = False

    Public Shared Sub InitFromResources(ByVal resFile As String)
        If (Config("AutoDetectResolution") Or Not IO.File.Exists(resFile)) Then
            ' Each candidate is fully loaded just to read its resolution entry. On a match that
            ' tree is kept and resFile is never loaded.
            Dim skins As String() = IO.Directory.GetFiles(Config("SkinFolder"), "*.skin")
            Dim skin As String
            Dim skinIndex As Integer = -1
            Dim i As Integer
            For i = 0 To skins.Length - 1
                skin = skins(i).Substring(skins(i).LastIndexOf("\") + 1)
                ' The folder setting is joined to the bare file name with no separator added, so
                ' the setting is expected to end with one.
                FillSchemeObject(Config("SkinFolder") & skin)
                ' For example, a 1024 by 768 screen gives "1024x768", which is compared with the
                ' skin's Screen Resolution value.
                If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width & "x" _
                    & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = GetStr("General", "Screen Resolution") Then
                    Config("CurrentSkin") = skin
                    Exit Sub
                End If
            Next
        End If
        ' Reached when auto-detection was skipped or found no match. In the no-match case the tree
        ' still holds the last skin scanned until resFile replaces it.
        If Not IO.File.Exists(resFile) Then
            Debug.CatchError("Application Skin file was not found. You should set existing skin in the application settings.", False)
        Else : FillSchemeObject(resFile)
        End If

    End Sub
    Private Shared Sub FillSchemeObject(ByVal resFile As String)
        ' Clearing first keeps entries from a previously loaded skin out of the new one.
        Scheme.Clear()
        Dim reader As New Resources.ResourceReader(resFile)
        ' A failing statement is skipped and the loop goes on, so one bad entry does not stop the
        ' load, and IsSet still becomes True.
        On Error Resume Next
        Dim entry As DictionaryEntry
        For Each entry In reader
            Dim strKeys As String = entry.Key.ToString
            Dim key1 As String = ""
            Dim key2 As String = ""
            Dim key3 As String = ""
            Dim key4 As String = ""
            SetKeysFromString(strKeys, key1, key2, key3, key4)
            SetObject(entry.Value, key1, key2, key3, key4)
        Next
        On Error GoTo 0
        IsSet = True
        reader.Close()
    End Sub
    Private Shared Sub SetObject(ByVal obj As Object, ByVal key1 As String, _
        Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", _
        Optional ByVal key4 As String = "")
        WellFormKeys(key1, key2, key3, key4)
        ' Intermediate tables are created on demand. For example, the keys "Buttons", "Close",
        ' "Image" build Scheme("Buttons")("Close") and store the value under "Image".
        If key2 > "" AndAlso Scheme(key1) Is Nothing Then
            Scheme.Add(key1, New Hashtable)
        End If
        If key3 > "" AndAlso CType(Scheme(key1), Hashtable)(key2) Is Nothing Then
            CType(Scheme(key1), Hashtable).Add(key2, New Hashtable)
        End If
        If key4 > "" AndAlso CType(CType(Scheme(key1), Hashtable)(key2), Hashtable)(key3) Is Nothing Then
            CType(CType(Scheme(key1), Hashtable)(key2), Hashtable).Add(key3, New Hashtable)
        End If
        If key4 > "" Then
            CType(CType(CType(Scheme(key1), Hashtable)(key2), Hashtable)(key3), Hashtable)(key4) = obj
            Exit Sub
        End If
        If key3 > "" Then
            CType(CType(Scheme(key1), Hashtable)(key2), Hashtable)(key3) = obj
            Exit Sub
        End If
        If key2 > "" Then CType(Scheme(key1), Hashtable)(key2) = obj : Exit Sub

        Scheme(key1) = obj
    End Sub
    Private Shared Sub WellFormKeys(ByRef key1 As String, ByRef key2 As String, _
        ByRef key3 As String, ByRef key4 As String)
        ' Stripping spaces on both store and lookup makes "Screen Resolution" and
        ' "ScreenResolution" address the same entry. Letter case still matters.
        If key1 > "" Then key1 = key1.Replace(" ", "")
        If key2 > "" Then key2 = key2.Replace(" ", "")
        If key3 > "" Then key3 = key3.Replace(" ", "")
        If key4 > "" Then key4 = key4.Replace(" ", "")
    End Sub
    Private Shared Sub SetKeysFromString(ByVal keys As String, ByRef key1 As String, _
        ByRef key2 As String, ByRef key3 As String, ByRef key4 As String)
        ' IndexOf is 0-based while Mid is 1-based, so idx + 2 is the Mid position just after the
        ' dash. For example, "General-Screen Resolution" has its dash at 7, giving key1 "General"
        ' and key2 from Mid position 9, "Screen Resolution".
        Dim idx As Integer = keys.IndexOf("-")
        If idx = -1 Then key1 = keys : Exit Sub

        key1 = Left(keys, idx)
        Dim start As Integer = idx + 2
        idx = keys.IndexOf("-", start)
        If idx = -1 Then key2 = Mid(keys, start) : Exit Sub

        key2 = Mid(keys, start, idx - start)
        start = idx + 2
        idx = keys.IndexOf("-", start)
        If idx = -1 Then key3 = Mid(keys, start) : Exit Sub

        key3 = Mid(keys, start, idx - start)
        start = idx + 2
        idx = keys.IndexOf("-", start)
        If idx = -1 Then key4 = Mid(keys, start) : Exit Sub

        key4 = Mid(keys, start, idx - start)
    End Sub


    Public Shared Function GetImage(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Image
        ' The Object result is converted implicitly on return, so a stored value of another type
        ' raises InvalidCastException in these getters.
        Return GetObject(key1, key2, key3, key4)
    End Function
    Public Shared Function GetStr(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As String
        Return GetObject(key1, key2, key3, key4)
    End Function
    Public Shared Function GetInt(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Integer
        Return GetObject(key1, key2, key3, key4)
    End Function
    Public Shared Function GetBool(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Boolean
        Return GetObject(key1, key2, key3, key4)
    End Function
    Public Shared Function GetFont(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Font
        Return GetObject(key1, key2, key3, key4)
    End Function
    Public Shared Function GetColor(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Color
        Return GetObject(key1, key2, key3, key4)
    End Function
    Public Shared Function GetObject(ByVal key1 As String, Optional ByVal key2 As String = "", _
        Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Object
        ' With no skin loaded this returns Nothing, which the value-type getters turn into 0,
        ' False or an empty Color.
        If Not IsSet Then Return Nothing
        WellFormKeys(key1, key2, key3, key4)
        ' When key1 is empty, the whole tree is returned.
        Dim result As Object = Scheme
        If key1 > "" Then
            result = Scheme(key1)
            ' The walk descends only while the current value is a Hashtable. A missing level
            ' yields Nothing, and a value that is not a table is returned as it is, even when
            ' deeper keys were given.
            If key2 > "" And TypeOf result Is Hashtable Then
                result = CType(result, Hashtable)(key2)
                If key3 > "" And TypeOf result Is Hashtable Then
                    result = CType(result, Hashtable)(key3)
                    If key4 > "" And TypeOf result Is Hashtable Then
                        result = CType(result, Hashtable)(key4)
                    End If
                End If
            End If
        End If
        Return result
    End Function
End Class
