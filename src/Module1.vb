''' <summary>
''' Shares public counters, an array, a title string and a colour, and provides helpers. returnpath
''' finds the executable's folder, which htmlhelp uses to open readme.htm. hvall rebuilds the text
''' after a "|" from the letters before it and leaves its letter and step counts in midcount and
''' rescount.
''' </summary>
Module Module1
  Public midcount As Long
  Public rescount As Long
  Public acounter As Long = 0
  Public current As Long = -1
  Public myarray(100, 3) As String
  Public titst As String
  Public backc As Color = Color.Gold
  Public Function returnpath() As String
    Dim currentfullname As String
    ' The first module of the executing assembly gives its full file path, and only the directory
    ' part is returned.
    currentfullname = Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName
    returnpath = System.IO.Path.GetDirectoryName(currentfullname)
  End Function
  Function hvall(ByVal tst As String, ByVal posx As Long) As String
    Dim res As String
    Dim lc As String
    Dim lc2 As String
    Dim scc As String
    Dim scc2 As String
    Dim scc3 As String
    Dim pos1 As Long
    Dim final1 As String
    Dim i As Long
    Dim finalres As String
    Dim conta As Long
    Dim daposto As Long
    Dim hres As Long
    res = ""
    final1 = ""
    finalres = ""
    ' lc is the accepted letter set, and lc2 and scc2 line up by position so that each accented
    ' vowel folds to its plain vowel in comparisons.
    lc = UCase("ABCDEFGHIJKLMNOPQRSTUVWXYZàèéìòù")
    lc2 = UCase("àèéìòù")
    scc2 = UCase("aeeiou")

    midcount = 0
    rescount = 0
    ' Letters are read only from the text before the first "|". Without a "|", one is appended, so
    ' the whole text is used.
    pos1 = InStr(tst, "|")
    If pos1 = 0 Then
      tst = tst & "|"
    End If
    pos1 = InStr(tst, "|")
    tst = Replace(tst, "|", "")
    conta = Len(tst)
    For i = 1 To pos1 - 1
      If InStr(lc, UCase(Mid(tst, i, 1))) > 0 Then
        res = res & Mid(tst, i, 1)
        midcount = midcount + 1
      End If

    Next
    daposto = 0
    ' If the last two letters match after folding accents, daposto removes one step from the loop
    ' below.
    If midcount > 1 Then
      scc = UCase(Mid(res, midcount, 1))
      scc3 = UCase(Mid(res, midcount - 1, 1))
      If InStr(lc2, scc) > 0 Then
        scc = Mid(scc2, InStr(lc2, scc), 1)
      End If
      If InStr(lc2, scc3) > 0 Then
        scc3 = Mid(scc2, InStr(lc2, scc3), 1)
      End If
      If scc = scc3 Then
        daposto = 1
      End If
    End If
    ' hres walks back from the end of tst and first copies any non-letters it passes. For "casa",
    ' res is "casa", no letters match, and the three steps pick c, a and s. This gives "casa|sac".
    For i = 1 To midcount - 1 - daposto
      'primo
      Do While InStr(lc, UCase(Mid(tst, conta - hres, 1))) = 0
        finalres = finalres & Mid(tst, conta - hres, 1)
        hres = hres + 1
      Loop
      rescount = rescount + 1

      'secondo
      scc = UCase(Mid(res, i, 1))
      scc3 = UCase(Mid(tst, conta - hres, 1))
      If InStr(lc2, scc) > 0 Then
        scc = Mid(scc2, InStr(lc2, scc), 1)
      End If
      If InStr(lc2, scc3) > 0 Then
        scc3 = Mid(scc2, InStr(lc2, scc3), 1)
      End If
      If scc = scc3 And conta - 1 > i Then
        finalres = finalres & Mid(tst, conta - hres, 1)
        hres = hres + 1
      Else
        finalres = finalres & Mid(res, i, 1)
        hres = hres + 1
      End If
    Next
    ' finalres was built starting from the end, so it is reversed here.
    For i = Len(finalres) To 1 Step -1
      final1 = final1 & Mid(finalres, i, 1)
    Next
    hvall = Microsoft.VisualBasic.Left(tst, pos1 - 1) & "|" & final1
  End Function

  Public Sub htmlhelp()
    ' On Unix, xdg-open opens the page. Elsewhere, the file is started directly.
    If Environment.OSVersion.Platform = PlatformID.Unix Then
      Process.Start("xdg-open", """" & returnpath() & "/readme.htm""")
    Else
      Process.Start(returnpath() & "\readme.htm", "")
    End If
  End Sub
End Module
