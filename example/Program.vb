Imports SolidWorks.Interop.sldworks

''' <summary>
''' Does the host's part and no more: opens the drawing file it is given in the stand-in host,
''' loads the add-in with ConnectToSW, carries out the user's actions, prints every view with its
''' break lines, closes the documents and unloads the add-in.
''' </summary>
Module Program

    ''' <summary>
    ''' Printed when no drawing is given and when an action word is unknown, and Main then returns
    ''' 2.
    ''' </summary>
    Const Usage As String = "usage: BrokenViewAssistant.Example.exe DRAWING [ACTION...]" & vbLf &
        "  menu:TEXT      click a menu entry (Break, Delete all Breaks, Options, About BrokenViewAssistant," & vbLf &
        "                 BrokenViewAssistant Get Help)" & vbLf &
        "  select:VIEW    select a drawing view (into the open page's selection box)" & vbLf &
        "  button:ID      press a page button (11: Re-Calc)       help   press the page's help button" & vbLf &
        "  slider:ID=POS  move a slider (12, 13 view factor; 14, 15 gap)" & vbLf &
        "  number:ID=VAL  type a number (22: break line gap)" & vbLf &
        "  box:ID=BOOL    tick a box (20: default style)           group:ID=BOOL   tick a group (1, 2)" & vbLf &
        "  style:ID=ITEM  pick a combo box item (19: style 0-3)    ok   cancel"

    ''' <summary>
    ''' Main returns 0 after a full run, 1 when ConnectToSW refuses the add-in and 2 for a usage
    ''' error. The actions run in the order they are given.
    ''' </summary>
    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            Console.WriteLine(Usage)
            Return 2
        End If

        Dim host As New SldWorks()
        ' The first argument is the drawing file, and each later argument is one action.
        Dim drawing As DrawingDoc = host.OpenDoc(args(0))
        Dim addin As New BrokenViewAssistant.SwAddin()
        If Not addin.ConnectToSW(host, 1) Then
            Console.WriteLine("The add-in did not load.")
            Return 1
        End If

        For Each action As String In args.Skip(1)
            ' An action splits at its first colon. For example, "slider:12=40" gives word
            ' "slider", value "12=40", id 12 and setting "40". "ok" has no colon, so its value and
            ' setting are empty and its id is 0.
            Dim word As String = action.Split(":"c)(0)
            Dim value As String = If(action.Contains(":"), action.Substring(word.Length + 1), "")
            Dim id As Integer = If(value.Contains("="), CInt(value.Split("="c)(0)), 0)
            Dim setting As String = If(value.Contains("="), value.Split("="c)(1), value)
            ' The open page is read again before every action, so a page that an earlier menu
            ' click opened is used by the page actions after it.
            Dim page As PropertyManagerPage2 = host.OpenPage
            Console.WriteLine("> " & action)
            Select Case word
                ' A refused click is only reported, and the remaining actions still run.
                Case "menu" : If Not host.ClickMenu(value) Then Console.WriteLine("  (disabled)")
                Case "select"
                    ' With no page open, the view is appended to the drawing's own selection with
                    ' mark 0. With a page open, it goes to the page's selection box instead.
                    If page Is Nothing Then
                        drawing.Extension.SelectByID2(value, "DRAWINGVIEW", 0, 0, 0, True, 0, Nothing, 0)
                    Else
                        page.SelectView(value)
                    End If
                Case "button" : page.PressButton(CInt(value))
                Case "help" : page.PressHelp()
                Case "slider" : page.MoveSlider(id, CInt(setting))
                ' Parsed with the invariant culture, so "22=0.005" needs a dot as the decimal sign
                ' whatever the system locale is.
                Case "number" : page.TypeNumber(id, Double.Parse(setting, Globalization.CultureInfo.InvariantCulture))
                Case "box" : page.TickBox(id, CBool(setting))
                Case "group" : page.CheckGroup(id, CBool(setting))
                Case "style" : page.PickItem(id, CInt(setting))
                Case "ok" : page.Ok()
                Case "cancel" : page.Cancel()
                Case Else
                    Console.WriteLine(Usage)
                    Return 2
            End Select
        Next

        For Each view As View In drawing.Views
            ' An orientation of 1 prints as horizontal and any other value as vertical. Positions
            ' keep up to six decimals, so 0.1234567 prints as 0.123457.
            Console.WriteLine(String.Format(Globalization.CultureInfo.InvariantCulture, "View {0}: {1} break line(s), gap {2}, {3}", view.Name, view.BreakLines.Count, view.BreakLineGap, If(view.IsBroken, "broken", "not broken")))
            For Each line As BreakLine In view.BreakLines
                Console.WriteLine(String.Format(Globalization.CultureInfo.InvariantCulture, "  {0} {1:0.######} {2:0.######} style {3}", If(line.Orientation = 1, "horizontal", "vertical"), line.GetPosition(0), line.GetPosition(1), line.Style))
            Next
        Next

        ' ToList copies the documents first, so closing one cannot change the sequence being
        ' walked.
        For Each doc As ModelDoc2 In host.Documents.ToList()
            host.CloseDoc(doc)
        Next
        addin.DisconnectFromSW()
        Return 0
    End Function

End Module
