' Loads skin settings from a .NET resources file into a shared tree of Hashtables up to four
' levels deep, keyed by the dash-separated parts of each resource name with spaces removed. Typed
' getters walk the same path to return images, strings, numbers, fonts and colors.
' InitFromResources must run first: until a load completes, IsSet is False and every getter
' returns Nothing or its type default. With auto-detection on, or when the requested file is
' missing, the primary screen resolution is used to choose a skin.
Imports System.IO, System.Resources, System.Drawing

Public Class Skin
    ''' <summary>
    ''' Root of the settings tree; each load clears it, so only one skin's values are held at a
    ''' time.
    ''' </summary>
    Private Shared Scheme As New Hashtable
    Public Shared IsSet As Boolean = False

    Public Shared Sub InitFromResources(ByVal resFile As String)
        ' Loads each *.skin file in SkinFolder in turn and keeps the first whose General/Screen
        ' Resolution equals the primary screen's size as "WxH", for example "1024x768", recording
        ' its file name in CurrentSkin.
        If Globals.Config("AutoDetectResolution") Or Not File.Exists(resFile) Then
            Dim f As String()
            Dim sName As String
            f = Directory.GetFiles(Globals.Config("SkinFolder"), "*.skin")
            Dim i As Integer, maxRes As Integer = -1
            For i = 0 To f.Length - 1
                sName = f(i).Substring(f(i).LastIndexOf("\") + 1)
                Skin.FillSchemeObject(Globals.Config("SkinFolder") & sName)
                If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width & "x" & System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = Skin.GetStr("General", "Screen Resolution") Then
                    Globals.Config("CurrentSkin") = sName
                    Exit Sub
                End If
            Next
        End If
        ' If nothing matched and resFile exists, it replaces whatever skin the scan loaded last;
        ' if it is missing, the last scanned skin (if any) stays in place.
        If Not File.Exists(resFile) Then
            Debug.CatchError("Application Skin file was not found. You should set existing skin in the application settings.", False)
            Exit Sub
        End If
        Skin.FillSchemeObject(resFile)
    End Sub

    Private Shared Sub FillSchemeObject(ByVal resFile As String)
        Dim Rd As ResourceReader = New ResourceReader(resFile)
        ' Clearing first means every entry comes from this file alone.
        Scheme.Clear()

        Dim de As DictionaryEntry
        Dim key, key1, key2, key3, key4 As String
        ' Errors on individual entries, such as a path that passes through an existing non-table
        ' value and fails the cast in SetObject, are skipped so that the rest of the file still
        ' loads.
        On Error Resume Next
        For Each de In Rd
            key = de.Key.ToString
            key1 = "" : key2 = "" : key3 = "" : key4 = ""
            Skin.SetKeysFromString(key, key1, key2, key3, key4)
            Skin.SetObject(de.Value, key1, key2, key3, key4)
        Next
        On Error GoTo 0
        IsSet = True
        Rd.Close()
    End Sub

    ''' <summary>
    ''' Creates any missing intermediate Hashtables, then stores the value at the depth given by the
    ''' last non-empty key, overwriting any value with the same path.
    ''' </summary>
    Private Shared Sub SetObject(ByVal obj As Object, ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "")
        WellFormKeys(key1, key2, key3, key4)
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
        ElseIf key3 > "" Then
            CType(CType(Scheme(key1), Hashtable)(key2), Hashtable)(key3) = obj
        ElseIf key2 > "" Then
            CType(Scheme(key1), Hashtable)(key2) = obj
        Else
            Scheme(key1) = obj
        End If
    End Sub

    ''' <summary>
    ''' Removing spaces on both store and lookup lets "Screen Resolution" and "ScreenResolution"
    ''' address the same entry; lookups are otherwise case-sensitive under Hashtable's default
    ''' comparer.
    ''' </summary>
    Private Shared Sub WellFormKeys(ByRef key1 As String, ByRef key2 As String, ByRef key3 As String, ByRef key4 As String)
        If key1 > "" Then key1 = key1.Replace(" ", "")
        If key2 > "" Then key2 = key2.Replace(" ", "")
        If key3 > "" Then key3 = key3.Replace(" ", "")
        If key4 > "" Then key4 = key4.Replace(" ", "")
    End Sub

    Private Shared Sub SetKeysFromString(ByVal keys As String, ByRef key1 As String, ByRef key2 As String, ByRef key3 As String, ByRef key4 As String)
        Dim nPos, n As Integer
        nPos = keys.IndexOf("-")
        If nPos = -1 Then
            key1 = keys
        Else
            key1 = Left(keys, nPos)
            ' nPos is a 0-based dash index, so nPos + 2 is the 1-based Mid position just after it;
            ' for "General-Screen Resolution", nPos is 7 and Mid(keys, 9) gives "Screen
            ' Resolution". Segments after the fourth are ignored.
            n = nPos + 2
            nPos = keys.IndexOf("-", n)
            If nPos = -1 Then
                key2 = Mid(keys, n)
            Else
                key2 = Mid(keys, n, nPos - n)
                n = nPos + 2
                nPos = keys.IndexOf("-", n)
                If nPos = -1 Then
                    key3 = Mid(keys, n)
                Else
                    key3 = Mid(keys, n, nPos - n)
                    n = nPos + 2
                    nPos = keys.IndexOf("-", n)
                    If nPos = -1 Then
                        key4 = Mid(keys, n)
                    Else
                        key4 = Mid(keys, n, nPos - n)
                    End If
                End If
            End If
        End If
    End Sub

    Public Shared Function GetImage(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Image
        GetImage = CType(Skin.GetObject(key1, key2, key3, key4), Image)
    End Function

    Public Shared Function GetStr(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As String
        GetStr = CType(Skin.GetObject(key1, key2, key3, key4), String)
    End Function

    ''' <summary>
    ''' When the entry is absent, CType of Nothing gives 0 here, and likewise False, Color.Empty or
    ''' Nothing in the sibling getters.
    ''' </summary>
    Public Shared Function GetInt(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Integer
        GetInt = CType(Skin.GetObject(key1, key2, key3, key4), Integer)
    End Function

    Public Shared Function GetBool(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Boolean
        GetBool = CType(Skin.GetObject(key1, key2, key3, key4), Boolean)
    End Function

    Public Shared Function GetFont(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Font
        GetFont = CType(Skin.GetObject(key1, key2, key3, key4), Font)
    End Function

    Public Shared Function GetColor(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Color
        GetColor = CType(Skin.GetObject(key1, key2, key3, key4), Color)
    End Function

    ''' <summary>
    ''' An empty key1 returns the whole root table; the walk stops at the first value that is not a
    ''' Hashtable and returns it, so extra keys below a leaf are ignored.
    ''' </summary>
    Public Shared Function GetObject(ByVal key1 As String, Optional ByVal key2 As String = "", Optional ByVal key3 As String = "", Optional ByVal key4 As String = "") As Object
        If Not IsSet Then Return Nothing
        WellFormKeys(key1, key2, key3, key4)
        Dim obj As Object = Scheme
        If key1 > "" Then
            obj = Scheme(key1)
            If key2 > "" And TypeOf obj Is Hashtable Then
                obj = CType(obj, Hashtable)(key2)
                If key3 > "" And TypeOf obj Is Hashtable Then
                    obj = CType(obj, Hashtable)(key3)
                    If key4 > "" And TypeOf obj Is Hashtable Then
                        obj = CType(obj, Hashtable)(key4)
                    End If
                End If
            End If
        End If
        Return obj
    End Function

End Class
